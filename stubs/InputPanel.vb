' Stand-in for the handheld's soft input panel (Microsoft.WindowsCE.Forms), a device this
' machine does not have. It holds the panel's input methods, 注音 (current at start) and
' 全螢幕手寫, which one is current and whether the panel is shown; nothing is drawn.
Imports System.Collections.Generic
Imports System.ComponentModel

Namespace Microsoft.WindowsCE.Forms

    Public Class InputPanel
        Inherits Component

        Public ReadOnly Property InputMethods As New List(Of InputMethod) From {New InputMethod("注音"), New InputMethod("全螢幕手寫")}
        Public Property CurrentInputMethod As InputMethod
        Public Property Enabled As Boolean

        Public Sub New(ByVal container As IContainer)
            container.Add(Me)
            CurrentInputMethod = InputMethods(0)
        End Sub
    End Class

    Public Class InputMethod
        Public ReadOnly Property Name As String

        Friend Sub New(ByVal name As String)
            Me.Name = name
        End Sub
    End Class

End Namespace
