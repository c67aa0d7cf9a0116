Partial Public Class maincad
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Keeps Text外壁採用重量2 numeric by filtering each typed character before the box inserts it. Every
    ''' KeyPress handler in this file follows the same two steps and differs only in which box it
    ''' refocuses.
    ''' </summary>
    Private Sub Text外壁採用重量2_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles RadioButton上階.Click, RadioButton下階.Click, Text外壁採用重量2.KeyPress
        ' Enter is tested first and ends the handler, so it never reaches the character filter
        ' below. Setting Handled stops the box from acting on the key, and Focus keeps the caret
        ' in this same box.
        If e.KeyChar = ChrW(Keys.Return) Then Text外壁採用重量2.Focus() : e.Handled = True : Exit Sub
        ' A character is let through only if it lies in the inclusive range kfb to kfc or equals
        ' kfd or kfe; anything else is dropped by setting Handled. The comparison is by character
        ' code, so the range test only admits anything while kfb is not above kfc. Or and And
        ' evaluate both sides here, which is harmless because the operands are plain comparisons
        ' with no side effects.
        If (e.KeyChar < ma.ml.kfb Or e.KeyChar > ma.ml.kfc) AndAlso (e.KeyChar <> ma.ml.kfd And e.KeyChar <> ma.ml.kfe) Then e.Handled = True
    End Sub

    ''' <summary>
    ''' Same rule for Text内壁仕上重量21: Enter refocuses this box, and other characters must pass the
    ''' shared bounds in ma.ml.
    ''' </summary>
    Private Sub Text内壁仕上重量21_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles ToolStripＹ方向軸組.Click, ToolStrip概要.Click, ToolStrip１階.Click, ToolStrip２階.Click, ToolStrip３階.Click, ToolStrip計算結果.Click, ToolStripＸ方向軸組.Click, ToolStrip斜め軸組.Click, ToolStripＲ階.Click, Text内壁仕上重量21.KeyPress
        ' The box named in Focus must be the one whose KeyPress this handler takes, or Enter would
        ' move the caret to a different box.
        If e.KeyChar = ChrW(Keys.Return) Then Text内壁仕上重量21.Focus() : e.Handled = True : Exit Sub
        ' The accepted set comes only from ma.ml, so changing those bounds changes every numeric
        ' box in this file at once. A rule for a single box needs its own test in place of this
        ' line.
        If (e.KeyChar < ma.ml.kfb Or e.KeyChar > ma.ml.kfc) AndAlso (e.KeyChar <> ma.ml.kfd And e.KeyChar <> ma.ml.kfe) Then e.Handled = True
    End Sub

    Private Sub Text内壁仕上重量22_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles ToolStrip開く.Click, ToolStrip再表示.Click, ToolStrip戻る.Click, ToolStrip標準.Click, ToolStrip拡大１.Click, ToolStrip縮小.Click, ToolStrip拡大２.Click, ToolStrip上移動.Click, ToolStrip下移動.Click, ToolStrip左移動.Click, ToolStrip右移動.Click, Text内壁仕上重量22.KeyPress
        If e.KeyChar = ChrW(Keys.Return) Then Text内壁仕上重量22.Focus() : e.Handled = True : Exit Sub
        If (e.KeyChar < ma.ml.kfb Or e.KeyChar > ma.ml.kfc) AndAlso (e.KeyChar <> ma.ml.kfd And e.KeyChar <> ma.ml.kfe) Then e.Handled = True
    End Sub

    Private Sub Text内壁仕上重量23_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Text内壁仕上重量23.KeyPress, Radio建物用途2.CheckedChanged, Radio建物用途1.CheckedChanged
        If e.KeyChar = ChrW(Keys.Return) Then Text内壁仕上重量23.Focus() : e.Handled = True : Exit Sub
        If (e.KeyChar < ma.ml.kfb Or e.KeyChar > ma.ml.kfc) AndAlso (e.KeyChar <> ma.ml.kfd And e.KeyChar <> ma.ml.kfe) Then e.Handled = True
    End Sub

    Private Sub Text内壁長2_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Radio３種地盤.CheckedChanged, Radio２種地盤.CheckedChanged, Radio１種地盤.CheckedChanged, Text内壁長2.KeyPress
        If e.KeyChar = ChrW(Keys.Return) Then Text内壁長2.Focus() : e.Handled = True : Exit Sub
        If (e.KeyChar < ma.ml.kfb Or e.KeyChar > ma.ml.kfc) AndAlso (e.KeyChar <> ma.ml.kfd And e.KeyChar <> ma.ml.kfe) Then e.Handled = True
    End Sub

    Private Sub Text内壁開口率2_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Radio非常重い屋根建物.CheckedChanged, Radio重い屋根建物.CheckedChanged, Radio軽い屋根建物.CheckedChanged, Text内壁開口率2.KeyPress
        If e.KeyChar = ChrW(Keys.Return) Then Text内壁開口率2.Focus() : e.Handled = True : Exit Sub
        If (e.KeyChar < ma.ml.kfb Or e.KeyChar > ma.ml.kfc) AndAlso (e.KeyChar <> ma.ml.kfd And e.KeyChar <> ma.ml.kfe) Then e.Handled = True
    End Sub

    Private Sub Text内壁面積2_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Radio３階建.CheckedChanged, Radio２階建.CheckedChanged, Radio平家建.CheckedChanged, Text内壁面積2.KeyPress
        If e.KeyChar = ChrW(Keys.Return) Then Text内壁面積2.Focus() : e.Handled = True : Exit Sub
        If (e.KeyChar < ma.ml.kfb Or e.KeyChar > ma.ml.kfc) AndAlso (e.KeyChar <> ma.ml.kfd And e.KeyChar <> ma.ml.kfe) Then e.Handled = True
    End Sub

    Private Sub Text内壁重量2_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Text内壁重量2.KeyPress, Text積雪厚.TextChanged, Text積雪単位荷重.TextChanged
        If e.KeyChar = ChrW(Keys.Return) Then Text内壁重量2.Focus() : e.Handled = True : Exit Sub
        If (e.KeyChar < ma.ml.kfb Or e.KeyChar > ma.ml.kfc) AndAlso (e.KeyChar <> ma.ml.kfd And e.KeyChar <> ma.ml.kfe) Then e.Handled = True
    End Sub

    Private Sub Text内壁採用重量2_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Radio偏心１５.CheckedChanged, Radio偏心３０.CheckedChanged, Text内壁採用重量2.KeyPress
        If e.KeyChar = ChrW(Keys.Return) Then Text内壁採用重量2.Focus() : e.Handled = True : Exit Sub
        If (e.KeyChar < ma.ml.kfb Or e.KeyChar > ma.ml.kfc) AndAlso (e.KeyChar <> ma.ml.kfd And e.KeyChar <> ma.ml.kfe) Then e.Handled = True
    End Sub

    ''' <summary>
    ''' The floor boxes use the identical filter, so a value typed into any of them goes through the
    ''' same inclusive range and the same two single-character exceptions.
    ''' </summary>
    Private Sub Text床仕上重量21_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Radio精算面積.CheckedChanged, Radio簡易計算.CheckedChanged, Text床仕上重量21.KeyPress
        If e.KeyChar = ChrW(Keys.Return) Then Text床仕上重量21.Focus() : e.Handled = True : Exit Sub
        If (e.KeyChar < ma.ml.kfb Or e.KeyChar > ma.ml.kfc) AndAlso (e.KeyChar <> ma.ml.kfd And e.KeyChar <> ma.ml.kfe) Then e.Handled = True
    End Sub

    Private Sub Text床仕上重量22_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Text床仕上重量22.KeyPress, Radio枠組壁工法.CheckedChanged, Radio軸組工法.CheckedChanged
        If e.KeyChar = ChrW(Keys.Return) Then Text床仕上重量22.Focus() : e.Handled = True : Exit Sub
        If (e.KeyChar < ma.ml.kfb Or e.KeyChar > ma.ml.kfc) AndAlso (e.KeyChar <> ma.ml.kfd And e.KeyChar <> ma.ml.kfe) Then e.Handled = True
    End Sub

    Private Sub Text床仕上重量23_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Radio耐震等級３.CheckedChanged, Radio耐震等級２.CheckedChanged, Radio耐震等級１.CheckedChanged, Text床仕上重量23.KeyPress
        If e.KeyChar = ChrW(Keys.Return) Then Text床仕上重量23.Focus() : e.Handled = True : Exit Sub
        If (e.KeyChar < ma.ml.kfb Or e.KeyChar > ma.ml.kfc) AndAlso (e.KeyChar <> ma.ml.kfd And e.KeyChar <> ma.ml.kfe) Then e.Handled = True
    End Sub

    Private Sub Text床積載荷重2_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Radio耐風等級２.CheckedChanged, Radio耐風等級１.CheckedChanged, Text床積載荷重2.KeyPress
        If e.KeyChar = ChrW(Keys.Return) Then Text床積載荷重2.Focus() : e.Handled = True : Exit Sub
        If (e.KeyChar < ma.ml.kfb Or e.KeyChar > ma.ml.kfc) AndAlso (e.KeyChar <> ma.ml.kfd And e.KeyChar <> ma.ml.kfe) Then e.Handled = True
    End Sub

    Private Sub Text床地震時積載荷重2_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Radio地域係数07.CheckedChanged, Radio地域係数08.CheckedChanged, Radio地域係数09.CheckedChanged, Radio地域係数10.CheckedChanged, Radio地域係数12.CheckedChanged, Text床地震時積載荷重2.KeyPress
        If e.KeyChar = ChrW(Keys.Return) Then Text床地震時積載荷重2.Focus() : e.Handled = True : Exit Sub
        If (e.KeyChar < ma.ml.kfb Or e.KeyChar > ma.ml.kfc) AndAlso (e.KeyChar <> ma.ml.kfd And e.KeyChar <> ma.ml.kfe) Then e.Handled = True
    End Sub

    Private Sub Text床面積2_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Radio積雪多雪.CheckedChanged, Radio積雪一般.CheckedChanged, Text床面積2.KeyPress
        If e.KeyChar = ChrW(Keys.Return) Then Text床面積2.Focus() : e.Handled = True : Exit Sub
        If (e.KeyChar < ma.ml.kfb Or e.KeyChar > ma.ml.kfc) AndAlso (e.KeyChar <> ma.ml.kfd And e.KeyChar <> ma.ml.kfe) Then e.Handled = True
    End Sub

    Private Sub Text床重量2_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Radio積雪20.CheckedChanged, Radio積雪15.CheckedChanged, Radio積雪10.CheckedChanged, Text床重量2.KeyPress
        If e.KeyChar = ChrW(Keys.Return) Then Text床重量2.Focus() : e.Handled = True : Exit Sub
        If (e.KeyChar < ma.ml.kfb Or e.KeyChar > ma.ml.kfc) AndAlso (e.KeyChar <> ma.ml.kfd And e.KeyChar <> ma.ml.kfe) Then e.Handled = True
    End Sub

    Private Sub Text床地震時重量2_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Radio性能軽い屋根.CheckedChanged, Text床地震時重量2.KeyPress
        If e.KeyChar = ChrW(Keys.Return) Then Text床地震時重量2.Focus() : e.Handled = True : Exit Sub
        If (e.KeyChar < ma.ml.kfb Or e.KeyChar > ma.ml.kfc) AndAlso (e.KeyChar <> ma.ml.kfd And e.KeyChar <> ma.ml.kfe) Then e.Handled = True
    End Sub

    Private Sub Text床採用重量2_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Radio耐風基準46.CheckedChanged, Radio耐風基準44.CheckedChanged, Radio耐風基準42.CheckedChanged, Radio耐風基準40.CheckedChanged, Radio耐風基準38.CheckedChanged, Radio耐風基準36.CheckedChanged, Radio耐風基準34.CheckedChanged, Radio耐風基準32.CheckedChanged, Radio耐風基準30.CheckedChanged, Text床採用重量2.KeyPress
        If e.KeyChar = ChrW(Keys.Return) Then Text床採用重量2.Focus() : e.Handled = True : Exit Sub
        If (e.KeyChar < ma.ml.kfb Or e.KeyChar > ma.ml.kfc) AndAlso (e.KeyChar <> ma.ml.kfd And e.KeyChar <> ma.ml.kfe) Then e.Handled = True
    End Sub

    ''' <summary>
    ''' Foundation dimension boxes share the filter too. It looks at one character at a time, so a
    ''' repeated kfd or kfe is accepted again, and an empty box is never touched here. Whatever
    ''' reads these boxes sees the text exactly as typed.
    ''' </summary>
    Private Sub Textベタ基礎外立厚_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Radio準６２.CheckedChanged, Radio準６１.CheckedChanged, Textベタ基礎外立厚.KeyPress
        If e.KeyChar = ChrW(Keys.Return) Then Textベタ基礎外立厚.Focus() : e.Handled = True : Exit Sub
        If (e.KeyChar < ma.ml.kfb Or e.KeyChar > ma.ml.kfc) AndAlso (e.KeyChar <> ma.ml.kfd And e.KeyChar <> ma.ml.kfe) Then e.Handled = True
    End Sub

    Private Sub Textベタ基礎外立厚下_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Radio準６５.CheckedChanged, Radio準６４.CheckedChanged, Radio準６３.CheckedChanged, Textベタ基礎外立厚下.KeyPress
        If e.KeyChar = ChrW(Keys.Return) Then Textベタ基礎外立厚下.Focus() : e.Handled = True : Exit Sub
        If (e.KeyChar < ma.ml.kfb Or e.KeyChar > ma.ml.kfc) AndAlso (e.KeyChar <> ma.ml.kfd And e.KeyChar <> ma.ml.kfe) Then e.Handled = True
    End Sub

    Private Sub Textベタ基礎内立厚_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Textベタ基礎内立厚.KeyPress, Check制震使用.CheckedChanged
        If e.KeyChar = ChrW(Keys.Return) Then Textベタ基礎内立厚.Focus() : e.Handled = True : Exit Sub
        If (e.KeyChar < ma.ml.kfb Or e.KeyChar > ma.ml.kfc) AndAlso (e.KeyChar <> ma.ml.kfd And e.KeyChar <> ma.ml.kfe) Then e.Handled = True
    End Sub

    Private Sub Textベタ基礎厚_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles 環境設定ToolStripMenuItem.Click, Textベタ基礎厚.KeyPress
        If e.KeyChar = ChrW(Keys.Return) Then Textベタ基礎厚.Focus() : e.Handled = True : Exit Sub
        If (e.KeyChar < ma.ml.kfb Or e.KeyChar > ma.ml.kfc) AndAlso (e.KeyChar <> ma.ml.kfd And e.KeyChar <> ma.ml.kfe) Then e.Handled = True
    End Sub

    Private Sub Textベタ基礎外立高_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Radio原点右下.CheckedChanged, Radio原点左下.CheckedChanged, Radio原点右上.CheckedChanged, Radio原点左上.CheckedChanged, Textベタ基礎外立高.KeyPress
        If e.KeyChar = ChrW(Keys.Return) Then Textベタ基礎外立高.Focus() : e.Handled = True : Exit Sub
        If (e.KeyChar < ma.ml.kfb Or e.KeyChar > ma.ml.kfc) AndAlso (e.KeyChar <> ma.ml.kfd And e.KeyChar <> ma.ml.kfe) Then e.Handled = True
    End Sub

    Private Sub Textベタ基礎外立高下_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Button特殊仕倍Ａ.Click, Button特殊仕倍Ｔ.Click, Button特殊仕倍Ｓ.Click, Button特殊仕倍Ｒ.Click, Button特殊仕倍Ｑ.Click, Button特殊仕倍Ｐ.Click, Button特殊仕倍Ｏ.Click, Button特殊仕倍Ｎ.Click, Button特殊仕倍Ｍ.Click, Button特殊仕倍Ｌ.Click, Button特殊仕倍Ｋ.Click, Button特殊仕倍Ｊ.Click, Button特殊仕倍Ｉ.Click, Button特殊仕倍Ｈ.Click, Button特殊仕倍Ｇ.Click, Button特殊仕倍Ｆ.Click, Button特殊仕倍Ｅ.Click, Button特殊仕倍Ｄ.Click, Button特殊仕倍Ｃ.Click, Button特殊仕倍Ｂ.Click, Textベタ基礎外立高下.KeyPress
        If e.KeyChar = ChrW(Keys.Return) Then Textベタ基礎外立高下.Focus() : e.Handled = True : Exit Sub
        If (e.KeyChar < ma.ml.kfb Or e.KeyChar > ma.ml.kfc) AndAlso (e.KeyChar <> ma.ml.kfd And e.KeyChar <> ma.ml.kfe) Then e.Handled = True
    End Sub

    Private Sub Textベタ基礎内立高_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Button特殊複写Ａ.Click, Button特殊複写Ｔ.Click, Button特殊複写Ｓ.Click, Button特殊複写Ｒ.Click, Button特殊複写Ｑ.Click, Button特殊複写Ｐ.Click, Button特殊複写Ｏ.Click, Button特殊複写Ｎ.Click, Button特殊複写Ｍ.Click, Button特殊複写Ｌ.Click, Button特殊複写Ｋ.Click, Button特殊複写Ｊ.Click, Button特殊複写Ｉ.Click, Button特殊複写Ｈ.Click, Button特殊複写Ｇ.Click, Button特殊複写Ｆ.Click, Button特殊複写Ｅ.Click, Button特殊複写Ｄ.Click, Button特殊複写Ｃ.Click, Button特殊複写Ｂ.Click, Textベタ基礎内立高.KeyPress
        If e.KeyChar = ChrW(Keys.Return) Then Textベタ基礎内立高.Focus() : e.Handled = True : Exit Sub
        If (e.KeyChar < ma.ml.kfb Or e.KeyChar > ma.ml.kfc) AndAlso (e.KeyChar <> ma.ml.kfd And e.KeyChar <> ma.ml.kfe) Then e.Handled = True
    End Sub

    Private Sub Textベタ基礎外立長_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Button壁仕メモ.Click, Textベタ基礎外立長.KeyPress
        If e.KeyChar = ChrW(Keys.Return) Then Textベタ基礎外立長.Focus() : e.Handled = True : Exit Sub
        If (e.KeyChar < ma.ml.kfb Or e.KeyChar > ma.ml.kfc) AndAlso (e.KeyChar <> ma.ml.kfd And e.KeyChar <> ma.ml.kfe) Then e.Handled = True
    End Sub

    Private Sub Textベタ基礎内立長_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Button壁仕様戻る.Click, Button壁仕様クリア.Click, Button壁仕様設定.Click, Textベタ基礎内立長.KeyPress
        If e.KeyChar = ChrW(Keys.Return) Then Textベタ基礎内立長.Focus() : e.Handled = True : Exit Sub
        If (e.KeyChar < ma.ml.kfb Or e.KeyChar > ma.ml.kfc) AndAlso (e.KeyChar <> ma.ml.kfd And e.KeyChar <> ma.ml.kfe) Then e.Handled = True
    End Sub

    Private Sub Textベタ基礎面_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Button壁番号複写.Click, Button壁番号戻る.Click, Textベタ基礎面.KeyPress
        If e.KeyChar = ChrW(Keys.Return) Then Textベタ基礎面.Focus() : e.Handled = True : Exit Sub
        If (e.KeyChar < ma.ml.kfb Or e.KeyChar > ma.ml.kfc) AndAlso (e.KeyChar <> ma.ml.kfd And e.KeyChar <> ma.ml.kfe) Then e.Handled = True
    End Sub

End Class
