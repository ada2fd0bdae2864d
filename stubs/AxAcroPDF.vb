' STAND-IN for AxAcroPDFLib.AxAcroPDF, the Adobe Reader ActiveX control that FrmFileView uses to show a PDF.
' There is no COM and no Adobe Reader on these machines: this plain control only shows the name of the file
' it was given, so that FrmFileView opens a .pdf. It renders nothing.
Namespace Global.AxAcroPDFLib
    Public Class AxAcroPDF
        Inherits Label
        Implements System.ComponentModel.ISupportInitialize

        Public Property OcxState As AxHost.State

        Public Function LoadFile(ByVal fileName As String) As Boolean
            Me.Text = fileName
            Return True
        End Function

        Public Sub BeginInit() Implements System.ComponentModel.ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements System.ComponentModel.ISupportInitialize.EndInit
        End Sub
    End Class
End Namespace
