' STAND-IN for Microsoft.WindowsCE.Forms.InputPanel, the handheld's soft keyboard. A plain
' component: there is no soft keyboard to show here.
Namespace Microsoft.WindowsCE.Forms

    Public Class InputPanel
        Inherits System.ComponentModel.Component

        Public Event EnabledChanged As EventHandler

        Private m_blnEnabled As Boolean

        Public Sub New()
        End Sub

        Public Sub New(ByVal container As System.ComponentModel.IContainer)
            container.Add(Me)
        End Sub

        Public Property Enabled As Boolean
            Get
                Return m_blnEnabled
            End Get
            Set(ByVal value As Boolean)
                If m_blnEnabled <> value Then
                    m_blnEnabled = value
                    RaiseEvent EnabledChanged(Me, EventArgs.Empty)
                End If
            End Set
        End Property

    End Class

End Namespace
