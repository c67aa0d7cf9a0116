' Declares, as Friend WithEvents fields of the maincad form, the ToolStripMenuItem and
' ToolStripSeparator objects that make up a set of menu entries. The fields hold references only
' and start as Nothing until instances are assigned to them. Because they are WithEvents, any
' maincad method whose Handles clause names one of these fields and an event is subscribed to
' whatever instance the field holds at that moment. Assigning a different instance to such a field
' moves the subscription to the new object automatically. Friend access lets any code in the same
' assembly read and change these items.
Partial Public Class maincad
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Each field is Nothing until an instance is assigned, so reading a property such as Checked
    ''' or Enabled before that point throws a NullReferenceException. Renaming or removing any of
    ''' these fields breaks, at compile time, every Handles clause that names it.
    ''' </summary>
    Friend WithEvents 表示階ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' 前に戻すToolStripMenuItem and 前に戻す２ToolStripMenuItem are separate fields holding separate
    ''' instances, so a Handles clause on one does not react to the other. If both should run the
    ''' same code, the clause has to list both fields.
    ''' </summary>
    Friend WithEvents 前に戻すToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents データ２点移動ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 移動する２ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 全ＤＡＴＡ２ToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 表示階２ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 前に戻す２ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' A ToolStripSeparator is a ToolStripItem like the menu items, so it can be hidden, shown or
    ''' moved through its field in the same way as its neighbours.
    ''' </summary>
    Friend WithEvents ToolStripSeparator13 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents 補助線全削除ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator14 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents 四角床全削除ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 三角床全削除ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 小屋裏物置全削除ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 床削除ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 上削除ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 下削除ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 左削除ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 右削除ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 全削除ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator25 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents 各階全削除ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 全階全削除ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 部屋線消去全削除ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 耐力壁全削除ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 斜め壁削除ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' 誤差50mm未満ToolStripMenuItem and 誤差100mm未満ToolStripMenuItem are independent items. Nothing here
    ''' makes selecting one clear the other, so any such rule has to live in their handlers.
    ''' </summary>
    Friend WithEvents 誤差50mm未満ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 誤差100mm未満ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 単柱全削除ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 通し柱全削除ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 出隅柱全削除ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 入力接合金物削除ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 梁全削除ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator18 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents 表示座標範囲外削除ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 表示座標範囲線削除ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 室名リストの修正ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Ｌ１１階中柱２階出隅柱ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Ｌ１１０ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Ｌ１１２ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 土塗壁倍率を１０以上ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 入力内容一覧ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator26 As System.Windows.Forms.ToolStripSeparator
    ''' <summary>
    ''' These items are plain ToolStripMenuItem objects. Their Checked state changes on click only
    ''' if CheckOnClick is set on the instance, or if a handler sets Checked itself.
    ''' </summary>
    Friend WithEvents 通り芯表示ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 補助線表示ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 部屋名表示ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator27 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents 標準壁表示ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 斜め壁表示ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator28 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents 筋かい方向表示ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 耐力壁仕様一覧ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 耐力壁配置確認ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 制震金具箇所数ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator29 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents 金物平面表示ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 金物Ｎ値平面表示ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 金物い平面表示無ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 金物数量一覧ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator30 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents 一般表示ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 一般バックデータ表示ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents バックデータ表示ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator31 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents 床小屋裏床剛性入力時柱壁表示ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 床入力時塗床表示ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' The order of these declarations has no effect on the menu. Where each item appears depends
    ''' only on the order in which it is added to a parent's item collection.
    ''' </summary>
    Friend WithEvents ToolStripSeparator32 As System.Windows.Forms.ToolStripSeparator

End Class
