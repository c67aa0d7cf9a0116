Namespace My.Resources
    
    '''<summary>
    '''  Resource_JP.resx を読む、厳密に型指定されたリソース クラスです。
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "4.0.0.0"),  _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.Runtime.CompilerServices.CompilerGeneratedAttribute(),  _
     Global.Microsoft.VisualBasic.HideModuleNameAttribute()>  _
    Friend Module Resource_JP
        
        Private resourceMan As Global.System.Resources.ResourceManager
        
        Private resourceCulture As Global.System.Globalization.CultureInfo
        
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager("KabeChk6.Resource_JP", GetType(Resource_JP).Assembly)
                    resourceMan = temp
                End If
                Return resourceMan
            End Get
        End Property
        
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
        '''  リソース名で文字列を読みます (値はプロジェクトに含まれていません)。
        '''</summary>
        Friend ReadOnly Property Panel壁倍率1_Click_3() As String
            Get
                Return ResourceManager.GetString("Panel壁倍率1_Click_3", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  リソース名で文字列を読みます (値はプロジェクトに含まれていません)。
        '''</summary>
        Friend ReadOnly Property Panel壁倍率1_Click_22() As String
            Get
                Return ResourceManager.GetString("Panel壁倍率1_Click_22", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  リソース名で文字列を読みます (値はプロジェクトに含まれていません)。
        '''</summary>
        Friend ReadOnly Property Panel壁倍率1_Click_23() As String
            Get
                Return ResourceManager.GetString("Panel壁倍率1_Click_23", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  リソース名で文字列を読みます (値はプロジェクトに含まれていません)。
        '''</summary>
        Friend ReadOnly Property 言語399() As String
            Get
                Return ResourceManager.GetString("言語399", resourceCulture)
            End Get
        End Property
    End Module
End Namespace
