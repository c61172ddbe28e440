Partial Class frmHome

    Friend WithEvents RBILT3 As System.Windows.Forms.RadioButton
    Friend WithEvents RBILT2 As System.Windows.Forms.RadioButton
    Public WithEvents cmdIMP As System.Windows.Forms.Button
    Public WithEvents cmdSAVE As System.Windows.Forms.Button
    Public WithEvents cmdSGA As System.Windows.Forms.Button
    Public WithEvents txtADDR As System.Windows.Forms.TextBox
    Friend WithEvents lblFM As System.Windows.Forms.Label
    Friend WithEvents cmdCONNECT As System.Windows.Forms.Button
    Friend WithEvents rbAD As System.Windows.Forms.RadioButton
    Friend WithEvents tmrSW_ADDR As System.Windows.Forms.Timer
    Friend WithEvents tmrPB1 As System.Windows.Forms.Timer
    Friend WithEvents tmrPB2 As System.Windows.Forms.Timer
    Friend WithEvents tmrPB3 As System.Windows.Forms.Timer
    Friend WithEvents tmrPB4 As System.Windows.Forms.Timer
    Friend WithEvents tmrPB5 As System.Windows.Forms.Timer
    Friend WithEvents tmrPB6 As System.Windows.Forms.Timer
    Friend WithEvents tmrPB7 As System.Windows.Forms.Timer
    Friend WithEvents tmrPB8 As System.Windows.Forms.Timer
    Friend WithEvents tmrSGA As System.Windows.Forms.Timer
End Class
