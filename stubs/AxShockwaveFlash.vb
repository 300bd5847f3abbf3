' Stand-in for the Flash ActiveX control (AxShockwaveFlashObjects.AxShockwaveFlash), which these
' machines lack. It plays nothing: it only holds the members the program sets and reads.
Namespace Global.AxShockwaveFlashObjects

    Public Class AxShockwaveFlash
        Inherits System.Windows.Forms.Control
        Implements System.ComponentModel.ISupportInitialize

        Public OcxState As System.Windows.Forms.AxHost.State
        Public Movie As String
        Public Playing As Boolean

        Public Sub Play()
            Playing = True
        End Sub

        Public Sub BeginInit() Implements System.ComponentModel.ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements System.ComponentModel.ISupportInitialize.EndInit
        End Sub
    End Class

End Namespace
