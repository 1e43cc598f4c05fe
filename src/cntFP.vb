''' <summary>
''' 進捗表示フォームです。mcntFPintPbar(0) が最大値、mcntFPintPbar(1) が現在値です。
''' </summary>
Public Class cntFP
    Inherits System.Windows.Forms.Form

    Public mcntFPintPbar(1) As Integer
    Private pbrFP As New System.Windows.Forms.ProgressBar

    Public Sub New()
        Me.Text = "処理中"
        pbrFP.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Controls.Add(pbrFP)
    End Sub

    Public Sub cntsubFP_Disp(ByVal intNo As Integer)
        Me.Show()
        ' Maximum is set before Value. A Value outside 0 to Maximum makes the ProgressBar throw.
        pbrFP.Maximum = mcntFPintPbar(0)
        pbrFP.Value = mcntFPintPbar(1)
    End Sub

End Class
