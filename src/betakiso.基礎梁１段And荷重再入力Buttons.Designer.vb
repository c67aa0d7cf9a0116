Partial Class betakiso
    Inherits System.Windows.Forms.Form

    Friend WithEvents Button基礎梁１段計算 As System.Windows.Forms.Button
    Friend WithEvents Button荷重再入力 As System.Windows.Forms.Button
End Class
