' Stand-in for Microsoft.WindowsCE.Forms.InputPanel, the handheld's on-screen keyboard (a device).
' A desktop has a real keyboard, so the panel only keeps whether it is enabled.
Namespace Microsoft.WindowsCE.Forms
    Public Class InputPanel
        Private mEnabled As Boolean

        Public Property Enabled() As Boolean
            Get
                Return mEnabled
            End Get
            Set(ByVal value As Boolean)
                mEnabled = value
            End Set
        End Property
    End Class
End Namespace
