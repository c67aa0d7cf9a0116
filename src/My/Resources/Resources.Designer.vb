Namespace My.Resources
    
    '''<summary>
    '''  ローカライズされた文字列などを検索するための、厳密に型指定されたリソース クラスです。
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "4.0.0.0"),  _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.Runtime.CompilerServices.CompilerGeneratedAttribute(),  _
     Global.Microsoft.VisualBasic.HideModuleNameAttribute()>  _
    Friend Module Resources
        
        Private resourceMan As Global.System.Resources.ResourceManager
        
        Private resourceCulture As Global.System.Globalization.CultureInfo
        
        '''<summary>
        '''  このクラスで使用されているキャッシュされた ResourceManager インスタンスを返します。
        '''</summary>
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager(ma.ml.mux, GetType(Resources).Assembly)
                    resourceMan = temp
                End If
                Return resourceMan
            End Get
        End Property
        
        '''<summary>
        '''  厳密に型指定されたこのリソース クラスを使用して、すべての検索リソースに対し、
        '''  現在のスレッドの CurrentUICulture プロパティをオーバーライドします。
        '''</summary>
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Friend Property Culture() As Global.System.Globalization.CultureInfo
            Get
                Return resourceCulture
            End Get
            Set
                resourceCulture = value
            End Set
        End Property
        
        '''<summary>
        '''  System.Drawing.Bitmap 型のローカライズされたリソースを検索します。
        '''</summary>
        Friend ReadOnly Property K1f1() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject(ma.ml.muw, resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  System.Drawing.Bitmap 型のローカライズされたリソースを検索します。
        '''</summary>
        Friend ReadOnly Property K1f2() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject(ma.ml.muv, resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  System.Drawing.Bitmap 型のローカライズされたリソースを検索します。
        '''</summary>
        Friend ReadOnly Property K2f1() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject(ma.ml.muu, resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  System.Drawing.Bitmap 型のローカライズされたリソースを検索します。
        '''</summary>
        Friend ReadOnly Property K2f2() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject(ma.ml.mut, resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  System.Drawing.Bitmap 型のローカライズされたリソースを検索します。
        '''</summary>
        Friend ReadOnly Property K3f1() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject(ma.ml.mus, resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  System.Drawing.Bitmap 型のローカライズされたリソースを検索します。
        '''</summary>
        Friend ReadOnly Property K3f2() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject(ma.ml.mur, resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  System.Drawing.Bitmap 型のローカライズされたリソースを検索します。
        '''</summary>
        Friend ReadOnly Property keisan01() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject(ma.ml.muq, resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  System.Drawing.Bitmap 型のローカライズされたリソースを検索します。
        '''</summary>
        Friend ReadOnly Property keisan02() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject(ma.ml.mup, resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  System.Drawing.Bitmap 型のローカライズされたリソースを検索します。
        '''</summary>
        Friend ReadOnly Property KRf1() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject(ma.ml.muo, resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  System.Drawing.Bitmap 型のローカライズされたリソースを検索します。
        '''</summary>
        Friend ReadOnly Property KRf3() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject(ma.ml.mun, resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  System.Drawing.Bitmap 型のローカライズされたリソースを検索します。
        '''</summary>
        Friend ReadOnly Property Njiku1() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject(ma.ml.mum, resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  System.Drawing.Bitmap 型のローカライズされたリソースを検索します。
        '''</summary>
        Friend ReadOnly Property Njiku2() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject(ma.ml.mul, resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  System.Drawing.Bitmap 型のローカライズされたリソースを検索します。
        '''</summary>
        Friend ReadOnly Property Settei1() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject(ma.ml.muk, resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  System.Drawing.Bitmap 型のローカライズされたリソースを検索します。
        '''</summary>
        Friend ReadOnly Property Settei2() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject(ma.ml.muj, resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  System.Drawing.Bitmap 型のローカライズされたリソースを検索します。
        '''</summary>
        Friend ReadOnly Property Xjiku1() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject(ma.ml.mui, resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  System.Drawing.Bitmap 型のローカライズされたリソースを検索します。
        '''</summary>
        Friend ReadOnly Property Xjiku2() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject(ma.ml.muh, resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  System.Drawing.Bitmap 型のローカライズされたリソースを検索します。
        '''</summary>
        Friend ReadOnly Property Yjiku1() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject(ma.ml.mug, resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  System.Drawing.Bitmap 型のローカライズされたリソースを検索します。
        '''</summary>
        Friend ReadOnly Property Yjiku2() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject(ma.ml.muf, resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  リソース名で文字列を読みます (値はプロジェクトに含まれていません)。
        '''</summary>
        Friend ReadOnly Property CADspecificationOTHER9() As String
            Get
                Return ResourceManager.GetString("CADspecificationOTHER9", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  リソース名で文字列を読みます (値はプロジェクトに含まれていません)。
        '''</summary>
        Friend ReadOnly Property FormCAD38() As String
            Get
                Return ResourceManager.GetString("FormCAD38", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  リソース名で文字列を読みます (値はプロジェクトに含まれていません)。
        '''</summary>
        Friend ReadOnly Property FormCAD50() As String
            Get
                Return ResourceManager.GetString("FormCAD50", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  リソース名で文字列を読みます (値はプロジェクトに含まれていません)。
        '''</summary>
        Friend ReadOnly Property FormCAD55() As String
            Get
                Return ResourceManager.GetString("FormCAD55", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  リソース名で文字列を読みます (値はプロジェクトに含まれていません)。
        '''</summary>
        Friend ReadOnly Property Form各パーツ1() As String
            Get
                Return ResourceManager.GetString("Form各パーツ1", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  リソース名で文字列を読みます (値はプロジェクトに含まれていません)。
        '''</summary>
        Friend ReadOnly Property Form各パーツ2() As String
            Get
                Return ResourceManager.GetString("Form各パーツ2", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  リソース名で文字列を読みます (値はプロジェクトに含まれていません)。
        '''</summary>
        Friend ReadOnly Property Form各パーツ3() As String
            Get
                Return ResourceManager.GetString("Form各パーツ3", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  リソース名で文字列を読みます (値はプロジェクトに含まれていません)。
        '''</summary>
        Friend ReadOnly Property Form各パーツ4() As String
            Get
                Return ResourceManager.GetString("Form各パーツ4", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  リソース名で文字列を読みます (値はプロジェクトに含まれていません)。
        '''</summary>
        Friend ReadOnly Property Form各パーツ5() As String
            Get
                Return ResourceManager.GetString("Form各パーツ5", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  リソース名で文字列を読みます (値はプロジェクトに含まれていません)。
        '''</summary>
        Friend ReadOnly Property Form各パーツ6() As String
            Get
                Return ResourceManager.GetString("Form各パーツ6", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  リソース名で文字列を読みます (値はプロジェクトに含まれていません)。
        '''</summary>
        Friend ReadOnly Property Form各パーツ7() As String
            Get
                Return ResourceManager.GetString("Form各パーツ7", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  リソース名で文字列を読みます (値はプロジェクトに含まれていません)。
        '''</summary>
        Friend ReadOnly Property Form各パーツ8() As String
            Get
                Return ResourceManager.GetString("Form各パーツ8", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  リソース名で文字列を読みます (値はプロジェクトに含まれていません)。
        '''</summary>
        Friend ReadOnly Property Form各パーツ9() As String
            Get
                Return ResourceManager.GetString("Form各パーツ9", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  リソース名で文字列を読みます (値はプロジェクトに含まれていません)。
        '''</summary>
        Friend ReadOnly Property Form各パーツ10() As String
            Get
                Return ResourceManager.GetString("Form各パーツ10", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  リソース名で文字列を読みます (値はプロジェクトに含まれていません)。
        '''</summary>
        Friend ReadOnly Property Form各パーツ11() As String
            Get
                Return ResourceManager.GetString("Form各パーツ11", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  リソース名で文字列を読みます (値はプロジェクトに含まれていません)。
        '''</summary>
        Friend ReadOnly Property Form各パーツ12() As String
            Get
                Return ResourceManager.GetString("Form各パーツ12", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  リソース名で文字列を読みます (値はプロジェクトに含まれていません)。
        '''</summary>
        Friend ReadOnly Property Form各パーツ13() As String
            Get
                Return ResourceManager.GetString("Form各パーツ13", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  リソース名で文字列を読みます (値はプロジェクトに含まれていません)。
        '''</summary>
        Friend ReadOnly Property Form各パーツ14() As String
            Get
                Return ResourceManager.GetString("Form各パーツ14", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  リソース名で文字列を読みます (値はプロジェクトに含まれていません)。
        '''</summary>
        Friend ReadOnly Property Form各パーツ15() As String
            Get
                Return ResourceManager.GetString("Form各パーツ15", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  リソース名で文字列を読みます (値はプロジェクトに含まれていません)。
        '''</summary>
        Friend ReadOnly Property Form各パーツ16() As String
            Get
                Return ResourceManager.GetString("Form各パーツ16", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  リソース名で文字列を読みます (値はプロジェクトに含まれていません)。
        '''</summary>
        Friend ReadOnly Property Form各パーツ17() As String
            Get
                Return ResourceManager.GetString("Form各パーツ17", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  リソース名で文字列を読みます (値はプロジェクトに含まれていません)。
        '''</summary>
        Friend ReadOnly Property Form各パーツ18() As String
            Get
                Return ResourceManager.GetString("Form各パーツ18", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  リソース名で文字列を読みます (値はプロジェクトに含まれていません)。
        '''</summary>
        Friend ReadOnly Property Form各パーツ19() As String
            Get
                Return ResourceManager.GetString("Form各パーツ19", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  リソース名で文字列を読みます (値はプロジェクトに含まれていません)。
        '''</summary>
        Friend ReadOnly Property Form各パーツ20() As String
            Get
                Return ResourceManager.GetString("Form各パーツ20", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  リソース名で文字列を読みます (値はプロジェクトに含まれていません)。
        '''</summary>
        Friend ReadOnly Property Form各パーツ21() As String
            Get
                Return ResourceManager.GetString("Form各パーツ21", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  リソース名で文字列を読みます (値はプロジェクトに含まれていません)。
        '''</summary>
        Friend ReadOnly Property Form各パーツ22() As String
            Get
                Return ResourceManager.GetString("Form各パーツ22", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  リソース名で文字列を読みます (値はプロジェクトに含まれていません)。
        '''</summary>
        Friend ReadOnly Property Form各パーツ23() As String
            Get
                Return ResourceManager.GetString("Form各パーツ23", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  リソース名で文字列を読みます (値はプロジェクトに含まれていません)。
        '''</summary>
        Friend ReadOnly Property Form各パーツ24() As String
            Get
                Return ResourceManager.GetString("Form各パーツ24", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  リソース名で文字列を読みます (値はプロジェクトに含まれていません)。
        '''</summary>
        Friend ReadOnly Property Form各パーツ25() As String
            Get
                Return ResourceManager.GetString("Form各パーツ25", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  リソース名で文字列を読みます (値はプロジェクトに含まれていません)。
        '''</summary>
        Friend ReadOnly Property Form各パーツ26() As String
            Get
                Return ResourceManager.GetString("Form各パーツ26", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  リソース名で文字列を読みます (値はプロジェクトに含まれていません)。
        '''</summary>
        Friend ReadOnly Property Form各パーツ27() As String
            Get
                Return ResourceManager.GetString("Form各パーツ27", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  リソース名で文字列を読みます (値はプロジェクトに含まれていません)。
        '''</summary>
        Friend ReadOnly Property Form各パーツ28() As String
            Get
                Return ResourceManager.GetString("Form各パーツ28", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  リソース名で文字列を読みます (値はプロジェクトに含まれていません)。
        '''</summary>
        Friend ReadOnly Property Form各パーツ29() As String
            Get
                Return ResourceManager.GetString("Form各パーツ29", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  リソース名で文字列を読みます (値はプロジェクトに含まれていません)。
        '''</summary>
        Friend ReadOnly Property Form各パーツ30() As String
            Get
                Return ResourceManager.GetString("Form各パーツ30", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  リソース名で文字列を読みます (値はプロジェクトに含まれていません)。
        '''</summary>
        Friend ReadOnly Property Form各パーツ31() As String
            Get
                Return ResourceManager.GetString("Form各パーツ31", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  リソース名で文字列を読みます (値はプロジェクトに含まれていません)。
        '''</summary>
        Friend ReadOnly Property Form各パーツ32() As String
            Get
                Return ResourceManager.GetString("Form各パーツ32", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  リソース名で文字列を読みます (値はプロジェクトに含まれていません)。
        '''</summary>
        Friend ReadOnly Property Form各パーツ33() As String
            Get
                Return ResourceManager.GetString("Form各パーツ33", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  リソース名で文字列を読みます (値はプロジェクトに含まれていません)。
        '''</summary>
        Friend ReadOnly Property Form各パーツ34() As String
            Get
                Return ResourceManager.GetString("Form各パーツ34", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  リソース名で文字列を読みます (値はプロジェクトに含まれていません)。
        '''</summary>
        Friend ReadOnly Property Form各パーツ35() As String
            Get
                Return ResourceManager.GetString("Form各パーツ35", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  リソース名で文字列を読みます (値はプロジェクトに含まれていません)。
        '''</summary>
        Friend ReadOnly Property Form各パーツ36() As String
            Get
                Return ResourceManager.GetString("Form各パーツ36", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  リソース名で文字列を読みます (値はプロジェクトに含まれていません)。
        '''</summary>
        Friend ReadOnly Property Form各パーツ37() As String
            Get
                Return ResourceManager.GetString("Form各パーツ37", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  リソース名で文字列を読みます (値はプロジェクトに含まれていません)。
        '''</summary>
        Friend ReadOnly Property Form各パーツ38() As String
            Get
                Return ResourceManager.GetString("Form各パーツ38", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  リソース名で文字列を読みます (値はプロジェクトに含まれていません)。
        '''</summary>
        Friend ReadOnly Property Form各パーツ39() As String
            Get
                Return ResourceManager.GetString("Form各パーツ39", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  リソース名で文字列を読みます (値はプロジェクトに含まれていません)。
        '''</summary>
        Friend ReadOnly Property Form各パーツ40() As String
            Get
                Return ResourceManager.GetString("Form各パーツ40", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  リソース名で文字列を読みます (値はプロジェクトに含まれていません)。
        '''</summary>
        Friend ReadOnly Property Form各パーツ41() As String
            Get
                Return ResourceManager.GetString("Form各パーツ41", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  リソース名で文字列を読みます (値はプロジェクトに含まれていません)。
        '''</summary>
        Friend ReadOnly Property Form各パーツ42() As String
            Get
                Return ResourceManager.GetString("Form各パーツ42", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  リソース名で文字列を読みます (値はプロジェクトに含まれていません)。
        '''</summary>
        Friend ReadOnly Property Form各パーツ43() As String
            Get
                Return ResourceManager.GetString("Form各パーツ43", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  リソース名で文字列を読みます (値はプロジェクトに含まれていません)。
        '''</summary>
        Friend ReadOnly Property Form各パーツ44() As String
            Get
                Return ResourceManager.GetString("Form各パーツ44", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  リソース名で文字列を読みます (値はプロジェクトに含まれていません)。
        '''</summary>
        Friend ReadOnly Property Form各パーツ45() As String
            Get
                Return ResourceManager.GetString("Form各パーツ45", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  リソース名で文字列を読みます (値はプロジェクトに含まれていません)。
        '''</summary>
        Friend ReadOnly Property Form各パーツ46() As String
            Get
                Return ResourceManager.GetString("Form各パーツ46", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  リソース名で文字列を読みます (値はプロジェクトに含まれていません)。
        '''</summary>
        Friend ReadOnly Property Form各パーツ47() As String
            Get
                Return ResourceManager.GetString("Form各パーツ47", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  リソース名で文字列を読みます (値はプロジェクトに含まれていません)。
        '''</summary>
        Friend ReadOnly Property Form各パーツ48() As String
            Get
                Return ResourceManager.GetString("Form各パーツ48", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  リソース名で文字列を読みます (値はプロジェクトに含まれていません)。
        '''</summary>
        Friend ReadOnly Property Form各パーツ49() As String
            Get
                Return ResourceManager.GetString("Form各パーツ49", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  リソース名で文字列を読みます (値はプロジェクトに含まれていません)。
        '''</summary>
        Friend ReadOnly Property Form各パーツ50() As String
            Get
                Return ResourceManager.GetString("Form各パーツ50", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  リソース名で文字列を読みます (値はプロジェクトに含まれていません)。
        '''</summary>
        Friend ReadOnly Property Form各パーツ51() As String
            Get
                Return ResourceManager.GetString("Form各パーツ51", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  リソース名で文字列を読みます (値はプロジェクトに含まれていません)。
        '''</summary>
        Friend ReadOnly Property Form各パーツ52() As String
            Get
                Return ResourceManager.GetString("Form各パーツ52", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  リソース名で文字列を読みます (値はプロジェクトに含まれていません)。
        '''</summary>
        Friend ReadOnly Property Form各パーツ53() As String
            Get
                Return ResourceManager.GetString("Form各パーツ53", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  リソース名で文字列を読みます (値はプロジェクトに含まれていません)。
        '''</summary>
        Friend ReadOnly Property Form各パーツ54() As String
            Get
                Return ResourceManager.GetString("Form各パーツ54", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  リソース名で文字列を読みます (値はプロジェクトに含まれていません)。
        '''</summary>
        Friend ReadOnly Property Form各パーツ55() As String
            Get
                Return ResourceManager.GetString("Form各パーツ55", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  リソース名で文字列を読みます (値はプロジェクトに含まれていません)。
        '''</summary>
        Friend ReadOnly Property Form各パーツ56() As String
            Get
                Return ResourceManager.GetString("Form各パーツ56", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  リソース名で文字列を読みます (値はプロジェクトに含まれていません)。
        '''</summary>
        Friend ReadOnly Property Form各パーツ57() As String
            Get
                Return ResourceManager.GetString("Form各パーツ57", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  リソース名で文字列を読みます (値はプロジェクトに含まれていません)。
        '''</summary>
        Friend ReadOnly Property Form各パーツ58() As String
            Get
                Return ResourceManager.GetString("Form各パーツ58", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  リソース名で文字列を読みます (値はプロジェクトに含まれていません)。
        '''</summary>
        Friend ReadOnly Property Form各パーツ59() As String
            Get
                Return ResourceManager.GetString("Form各パーツ59", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  リソース名で文字列を読みます (値はプロジェクトに含まれていません)。
        '''</summary>
        Friend ReadOnly Property Form各パーツ60() As String
            Get
                Return ResourceManager.GetString("Form各パーツ60", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  リソース名で文字列を読みます (値はプロジェクトに含まれていません)。
        '''</summary>
        Friend ReadOnly Property Form各パーツ61() As String
            Get
                Return ResourceManager.GetString("Form各パーツ61", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  リソース名で文字列を読みます (値はプロジェクトに含まれていません)。
        '''</summary>
        Friend ReadOnly Property Form各パーツ62() As String
            Get
                Return ResourceManager.GetString("Form各パーツ62", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  リソース名で文字列を読みます (値はプロジェクトに含まれていません)。
        '''</summary>
        Friend ReadOnly Property Form各パーツ63() As String
            Get
                Return ResourceManager.GetString("Form各パーツ63", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  リソース名で文字列を読みます (値はプロジェクトに含まれていません)。
        '''</summary>
        Friend ReadOnly Property Form各パーツ64() As String
            Get
                Return ResourceManager.GetString("Form各パーツ64", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  リソース名で文字列を読みます (値はプロジェクトに含まれていません)。
        '''</summary>
        Friend ReadOnly Property Form各パーツ65() As String
            Get
                Return ResourceManager.GetString("Form各パーツ65", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  リソース名で文字列を読みます (値はプロジェクトに含まれていません)。
        '''</summary>
        Friend ReadOnly Property Form各パーツ66() As String
            Get
                Return ResourceManager.GetString("Form各パーツ66", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  リソース名で文字列を読みます (値はプロジェクトに含まれていません)。
        '''</summary>
        Friend ReadOnly Property Form各パーツ67() As String
            Get
                Return ResourceManager.GetString("Form各パーツ67", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  リソース名で文字列を読みます (値はプロジェクトに含まれていません)。
        '''</summary>
        Friend ReadOnly Property Form各パーツ68() As String
            Get
                Return ResourceManager.GetString("Form各パーツ68", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  リソース名で文字列を読みます (値はプロジェクトに含まれていません)。
        '''</summary>
        Friend ReadOnly Property Form各パーツ69() As String
            Get
                Return ResourceManager.GetString("Form各パーツ69", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  リソース名で文字列を読みます (値はプロジェクトに含まれていません)。
        '''</summary>
        Friend ReadOnly Property Form各パーツ70() As String
            Get
                Return ResourceManager.GetString("Form各パーツ70", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  リソース名で文字列を読みます (値はプロジェクトに含まれていません)。
        '''</summary>
        Friend ReadOnly Property Form各パーツ71() As String
            Get
                Return ResourceManager.GetString("Form各パーツ71", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  リソース名で文字列を読みます (値はプロジェクトに含まれていません)。
        '''</summary>
        Friend ReadOnly Property Form各パーツ72() As String
            Get
                Return ResourceManager.GetString("Form各パーツ72", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  リソース名で文字列を読みます (値はプロジェクトに含まれていません)。
        '''</summary>
        Friend ReadOnly Property Form各パーツ73() As String
            Get
                Return ResourceManager.GetString("Form各パーツ73", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  リソース名で文字列を読みます (値はプロジェクトに含まれていません)。
        '''</summary>
        Friend ReadOnly Property Form各パーツ74() As String
            Get
                Return ResourceManager.GetString("Form各パーツ74", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  リソース名で文字列を読みます (値はプロジェクトに含まれていません)。
        '''</summary>
        Friend ReadOnly Property Form各パーツ75() As String
            Get
                Return ResourceManager.GetString("Form各パーツ75", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  リソース名で文字列を読みます (値はプロジェクトに含まれていません)。
        '''</summary>
        Friend ReadOnly Property Form各パーツ76() As String
            Get
                Return ResourceManager.GetString("Form各パーツ76", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  リソース名で文字列を読みます (値はプロジェクトに含まれていません)。
        '''</summary>
        Friend ReadOnly Property Form各パーツ77() As String
            Get
                Return ResourceManager.GetString("Form各パーツ77", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  リソース名で文字列を読みます (値はプロジェクトに含まれていません)。
        '''</summary>
        Friend ReadOnly Property Form各パーツ78() As String
            Get
                Return ResourceManager.GetString("Form各パーツ78", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  リソース名で文字列を読みます (値はプロジェクトに含まれていません)。
        '''</summary>
        Friend ReadOnly Property Form各パーツ79() As String
            Get
                Return ResourceManager.GetString("Form各パーツ79", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  リソース名で文字列を読みます (値はプロジェクトに含まれていません)。
        '''</summary>
        Friend ReadOnly Property Form各パーツ80() As String
            Get
                Return ResourceManager.GetString("Form各パーツ80", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  リソース名で文字列を読みます (値はプロジェクトに含まれていません)。
        '''</summary>
        Friend ReadOnly Property Form各パーツ81() As String
            Get
                Return ResourceManager.GetString("Form各パーツ81", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  リソース名で文字列を読みます (値はプロジェクトに含まれていません)。
        '''</summary>
        Friend ReadOnly Property Form各パーツ82() As String
            Get
                Return ResourceManager.GetString("Form各パーツ82", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  リソース名で文字列を読みます (値はプロジェクトに含まれていません)。
        '''</summary>
        Friend ReadOnly Property Form各パーツ83() As String
            Get
                Return ResourceManager.GetString("Form各パーツ83", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  リソース名で文字列を読みます (値はプロジェクトに含まれていません)。
        '''</summary>
        Friend ReadOnly Property Form各パーツ84() As String
            Get
                Return ResourceManager.GetString("Form各パーツ84", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  リソース名で文字列を読みます (値はプロジェクトに含まれていません)。
        '''</summary>
        Friend ReadOnly Property Form各パーツ85() As String
            Get
                Return ResourceManager.GetString("Form各パーツ85", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  リソース名で文字列を読みます (値はプロジェクトに含まれていません)。
        '''</summary>
        Friend ReadOnly Property Form各パーツ86() As String
            Get
                Return ResourceManager.GetString("Form各パーツ86", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  リソース名で文字列を読みます (値はプロジェクトに含まれていません)。
        '''</summary>
        Friend ReadOnly Property Message353() As String
            Get
                Return ResourceManager.GetString("Message353", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  リソース名で文字列を読みます (値はプロジェクトに含まれていません)。
        '''</summary>
        Friend ReadOnly Property Message354() As String
            Get
                Return ResourceManager.GetString("Message354", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  リソース名で文字列を読みます (値はプロジェクトに含まれていません)。
        '''</summary>
        Friend ReadOnly Property Message355() As String
            Get
                Return ResourceManager.GetString("Message355", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  リソース名で文字列を読みます (値はプロジェクトに含まれていません)。
        '''</summary>
        Friend ReadOnly Property RM3() As String
            Get
                Return ResourceManager.GetString("RM3", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  リソース名で文字列を読みます (値はプロジェクトに含まれていません)。
        '''</summary>
        Friend ReadOnly Property RM4() As String
            Get
                Return ResourceManager.GetString("RM4", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  リソース名で文字列を読みます (値はプロジェクトに含まれていません)。
        '''</summary>
        Friend ReadOnly Property RM24() As String
            Get
                Return ResourceManager.GetString("RM24", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  リソース名で文字列を読みます (値はプロジェクトに含まれていません)。
        '''</summary>
        Friend ReadOnly Property RM25() As String
            Get
                Return ResourceManager.GetString("RM25", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  リソース名で文字列を読みます (値はプロジェクトに含まれていません)。
        '''</summary>
        Friend ReadOnly Property RM59() As String
            Get
                Return ResourceManager.GetString("RM59", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  リソース名で文字列を読みます (値はプロジェクトに含まれていません)。
        '''</summary>
        Friend ReadOnly Property RM60() As String
            Get
                Return ResourceManager.GetString("RM60", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  リソース名で文字列を読みます (値はプロジェクトに含まれていません)。
        '''</summary>
        Friend ReadOnly Property RM61() As String
            Get
                Return ResourceManager.GetString("RM61", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  リソース名で文字列を読みます (値はプロジェクトに含まれていません)。
        '''</summary>
        Friend ReadOnly Property RM62() As String
            Get
                Return ResourceManager.GetString("RM62", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  リソース名で文字列を読みます (値はプロジェクトに含まれていません)。
        '''</summary>
        Friend ReadOnly Property ShinFormCAD26() As String
            Get
                Return ResourceManager.GetString("ShinFormCAD26", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  リソース名で文字列を読みます (値はプロジェクトに含まれていません)。
        '''</summary>
        Friend ReadOnly Property ShinFormCAD27() As String
            Get
                Return ResourceManager.GetString("ShinFormCAD27", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  リソース名で文字列を読みます (値はプロジェクトに含まれていません)。
        '''</summary>
        Friend ReadOnly Property ShinFormCAD28() As String
            Get
                Return ResourceManager.GetString("ShinFormCAD28", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  リソース名で文字列を読みます (値はプロジェクトに含まれていません)。
        '''</summary>
        Friend ReadOnly Property ShinFormCAD38() As String
            Get
                Return ResourceManager.GetString("ShinFormCAD38", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  リソース名で文字列を読みます (値はプロジェクトに含まれていません)。
        '''</summary>
        Friend ReadOnly Property ShinFormCAD39() As String
            Get
                Return ResourceManager.GetString("ShinFormCAD39", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  リソース名で文字列を読みます (値はプロジェクトに含まれていません)。
        '''</summary>
        Friend ReadOnly Property ShinFormCAD40() As String
            Get
                Return ResourceManager.GetString("ShinFormCAD40", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  リソース名で文字列を読みます (値はプロジェクトに含まれていません)。
        '''</summary>
        Friend ReadOnly Property ShindataSentaku18() As String
            Get
                Return ResourceManager.GetString("ShindataSentaku18", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  リソース名で文字列を読みます (値はプロジェクトに含まれていません)。
        '''</summary>
        Friend ReadOnly Property StrFormatS10() As String
            Get
                Return ResourceManager.GetString("StrFormatS10", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  リソース名で文字列を読みます (値はプロジェクトに含まれていません)。
        '''</summary>
        Friend ReadOnly Property StrLabel52() As String
            Get
                Return ResourceManager.GetString("StrLabel52", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  リソース名で文字列を読みます (値はプロジェクトに含まれていません)。
        '''</summary>
        Friend ReadOnly Property StrLabel94() As String
            Get
                Return ResourceManager.GetString("StrLabel94", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  リソース名で文字列を読みます (値はプロジェクトに含まれていません)。
        '''</summary>
        Friend ReadOnly Property StrTAB13() As String
            Get
                Return ResourceManager.GetString("StrTAB13", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  リソース名で文字列を読みます (値はプロジェクトに含まれていません)。
        '''</summary>
        Friend ReadOnly Property StrTAB14() As String
            Get
                Return ResourceManager.GetString("StrTAB14", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  リソース名で文字列を読みます (値はプロジェクトに含まれていません)。
        '''</summary>
        Friend ReadOnly Property StrWindowText98() As String
            Get
                Return ResourceManager.GetString("StrWindowText98", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  リソース名で文字列を読みます (値はプロジェクトに含まれていません)。
        '''</summary>
        Friend ReadOnly Property StrWindowText99() As String
            Get
                Return ResourceManager.GetString("StrWindowText99", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  リソース名で文字列を読みます (値はプロジェクトに含まれていません)。
        '''</summary>
        Friend ReadOnly Property StrWindowText135() As String
            Get
                Return ResourceManager.GetString("StrWindowText135", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  リソース名で文字列を読みます (値はプロジェクトに含まれていません)。
        '''</summary>
        Friend ReadOnly Property StrWindownText59() As String
            Get
                Return ResourceManager.GetString("StrWindownText59", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  リソース名で文字列を読みます (値はプロジェクトに含まれていません)。
        '''</summary>
        Friend ReadOnly Property StrZokusei37() As String
            Get
                Return ResourceManager.GetString("StrZokusei37", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  リソース名で文字列を読みます (値はプロジェクトに含まれていません)。
        '''</summary>
        Friend ReadOnly Property StrZokusei38() As String
            Get
                Return ResourceManager.GetString("StrZokusei38", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  リソース名で文字列を読みます (値はプロジェクトに含まれていません)。
        '''</summary>
        Friend ReadOnly Property StrZokusei39() As String
            Get
                Return ResourceManager.GetString("StrZokusei39", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  リソース名で文字列を読みます (値はプロジェクトに含まれていません)。
        '''</summary>
        Friend ReadOnly Property ページ検索エラー() As String
            Get
                Return ResourceManager.GetString("ページ検索エラー", resourceCulture)
            End Get
        End Property
    End Module
End Namespace
