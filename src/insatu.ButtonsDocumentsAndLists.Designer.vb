Partial Class insatu
    Inherits System.Windows.Forms.Form

    Friend WithEvents Button印刷 As System.Windows.Forms.Button
    Friend WithEvents Buttonキャンセル As System.Windows.Forms.Button
    Friend WithEvents Radio全頁印刷無 As System.Windows.Forms.RadioButton
    Friend WithEvents Radio全頁印刷有 As System.Windows.Forms.RadioButton
    Friend WithEvents PrintDocument1 As System.Drawing.Printing.PrintDocument
    Friend WithEvents ListBox1 As System.Windows.Forms.ListBox
    Friend WithEvents ListBox2 As System.Windows.Forms.ListBox
    Friend WithEvents ListBox3 As System.Windows.Forms.ListBox
    Friend WithEvents プリンター列挙List As System.Windows.Forms.ListBox
    Friend WithEvents 給紙SUBList As System.Windows.Forms.ListBox
    Friend WithEvents 用紙選択List As System.Windows.Forms.ListBox
    Friend WithEvents PrintPreviewDialog1 As System.Windows.Forms.PrintPreviewDialog
    Friend WithEvents Buttonプレビュー As System.Windows.Forms.Button
    Friend WithEvents PrintDocument2 As System.Drawing.Printing.PrintDocument
    Friend WithEvents PrintDocument3 As System.Drawing.Printing.PrintDocument
    Friend WithEvents Buttonプレビュー床 As System.Windows.Forms.Button
    Friend WithEvents ButtonプレビューＡ３ As System.Windows.Forms.Button
    Friend WithEvents Check室名表示 As System.Windows.Forms.CheckBox
    Friend WithEvents Check性能胴差通し柱 As System.Windows.Forms.CheckBox
    Friend WithEvents ListBox4 As System.Windows.Forms.ListBox
    Friend WithEvents GroupBox7 As System.Windows.Forms.GroupBox
    Friend WithEvents Check直下率 As System.Windows.Forms.CheckBox
    Friend WithEvents Checkズレ修正 As System.Windows.Forms.CheckBox
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents Check準耐力壁等仕様 As System.Windows.Forms.CheckBox
    Friend WithEvents Check地震時壁量係数 As System.Windows.Forms.CheckBox
    Friend WithEvents Check面積壁長ライン図 As System.Windows.Forms.CheckBox
    Friend WithEvents Check柱負担面積図 As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox8 As System.Windows.Forms.GroupBox
    Friend WithEvents Radio柱負担一部 As System.Windows.Forms.RadioButton
    Friend WithEvents Radio柱負担全部 As System.Windows.Forms.RadioButton
    Friend WithEvents Check柱の小径 As System.Windows.Forms.CheckBox
    Friend WithEvents Check壁量係数計算 As System.Windows.Forms.CheckBox
    Friend WithEvents PrintDocument4 As System.Drawing.Printing.PrintDocument
    Friend WithEvents Check柱小径数式有 As System.Windows.Forms.CheckBox
    Friend WithEvents Check性能表示印刷 As System.Windows.Forms.CheckBox
    Friend WithEvents ListBox5 As System.Windows.Forms.ListBox
End Class
