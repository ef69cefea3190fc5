Option Strict On
Option Explicit On


Namespace My
    
    <Global.System.Runtime.CompilerServices.CompilerGeneratedAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("Microsoft.VisualStudio.Editors.SettingsDesigner.SettingsSingleFileGenerator", "10.0.0.0"),  _
     Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>  _
    Partial Friend NotInheritable Class MySettings
        Inherits Global.System.Configuration.ApplicationSettingsBase
        
        Private Shared defaultInstance As MySettings = CType(Global.System.Configuration.ApplicationSettingsBase.Synchronized(New MySettings()),MySettings)
        
#Region "My.Settings Auto-Save Functionality"
#If _MyType = "WindowsForms" Then
    Private Shared addedHandler As Boolean

    Private Shared addedHandlerLockObject As New Object

    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)> _
    Private Shared Sub AutoSaveSettings(ByVal sender As Global.System.Object, ByVal e As Global.System.EventArgs)
        If My.Application.SaveMySettingsOnExit Then
            My.Settings.Save()
        End If
    End Sub
#End If
#End Region
        
        Public Shared ReadOnly Property [Default]() As MySettings
            Get
                
#If _MyType = "WindowsForms" Then
               If Not addedHandler Then
                    SyncLock addedHandlerLockObject
                        If Not addedHandler Then
                            AddHandler My.Application.Shutdown, AddressOf AutoSaveSettings
                            addedHandler = True
                        End If
                    End SyncLock
                End If
#End If
                Return defaultInstance
            End Get
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("af;sq;ar;be;bg;ca;zh;zh-TW;hr;cs;da;nl;en;et;tl;fi;fr;gl;de;el;ht;iw;hi;hu;is;id;"& _ 
            "ga;it;ja;ko;lv;lt;mk;ms;mt;no;fa;pl;pt;ro;ru;sr;sk;sl;es;sw;sv;th;tr;uk;vi;"& _ 
            "cy;yi;")>  _
        Public Property biletters() As String
            Get
                Return CType(Me("biletters"),String)
            End Get
            Set
                Me("biletters") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("af=Afrikaans;sq=Albanian;ar=Arabic;be=Belarusian;bg=Bulgarian;ca=Catalan;zh=Chinese "& _ 
            "(Simplified);zh-TW=Chinese (Traditional);hr=Croatian;cs=Czech;da=Danish;nl=Dutc"& _ 
            "h;en=English;et=Estonian;tl=Filipino;fi=Finnish;fr=French;gl=Galician;de=German;"& _ 
            "el=Greek;ht=Haitian Creole;iw=Hebrew;hi=Hindi;hu=Hungarian;is=Icelandic;id=Indon"& _ 
            "esian;ga=Irish;it=Italian;ja=Japanese;ko=Korean;lv=Latvian;lt=Lithuanian;mk=Mace"& _ 
            "donian;ms=Malay;mt=Maltese;no=Norwegian;fa=Persian;pl=Polish;pt=Portuguese;ro=Ro"& _ 
            "manian;ru=Russian;sr=Serbian;sk=Slovak;sl=Slovenian;es=Spanish;sw=Swahili;sv=Swe"& _ 
            "dish;th=Thai;tr=Turkish;uk=Ukrainian;vi=Vietnamese;cy=Welsh;yi=Yiddish;")>  _
        Public Property langages() As String
            Get
                Return CType(Me("langages"),String)
            End Get
            Set
                Me("langages") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("C:\WINDOWS\TEMP")>  _
        Public Property tempdir() As String
            Get
                Return CType(Me("tempdir"),String)
            End Get
            Set
                Me("tempdir") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("C:\")>  _
        Public Property improvementdir() As String
            Get
                Return CType(Me("improvementdir"),String)
            End Get
            Set
                Me("improvementdir") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("C:\")>  _
        Public Property lasttranslatedir() As String
            Get
                Return CType(Me("lasttranslatedir"),String)
            End Get
            Set
                Me("lasttranslatedir") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("<span id=result_box ")>  _
        Public Property Advanced_InitialTag() As String
            Get
                Return CType(Me("Advanced_InitialTag"),String)
            End Get
            Set
                Me("Advanced_InitialTag") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("</div>")>  _
        Public Property Advanced_FinalTag() As String
            Get
                Return CType(Me("Advanced_FinalTag"),String)
            End Get
            Set
                Me("Advanced_FinalTag") = value
            End Set
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("http://www.productsite.example/documentation")>  _
        Public ReadOnly Property DocUrl() As String
            Get
                Return CType(Me("DocUrl"),String)
            End Get
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property Recentfiles() As String
            Get
                Return CType(Me("Recentfiles"),String)
            End Get
            Set
                Me("Recentfiles") = value
            End Set
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("http://www.productsite.example/faq")>  _
        Public ReadOnly Property FaqUrl() As String
            Get
                Return CType(Me("FaqUrl"),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("http://www.productsite.example/buynow")>  _
        Public ReadOnly Property Payment() As String
            Get
                Return CType(Me("Payment"),String)
            End Get
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("0")>  _
        Public Property Translator() As Integer
            Get
                Return CType(Me("Translator"),Integer)
            End Get
            Set
                Me("Translator") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("ar;bg;ca;zh-CHS;zh-CHT;cs;da;nl;en;et;fi;fr;de;el;ht;he;hi;hu;id;it;ja;ko;lv;"& _ 
            "lt;no;pl;pt;ro;ru;sk;sl;es;sv;th;tr;uk;vi;")>  _
        Public Property MSbiletters() As String
            Get
                Return CType(Me("MSbiletters"),String)
            End Get
            Set
                Me("MSbiletters") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("ar=Arabic;bg=Bulgarian;ca=Catalan;zh-CHS=Chinese (Simplified);zh-CHT=Chinese (Tr"& _ 
            "aditional);cs=Czech;da=Danish;nl=Dutch;en=English;et=Estonian;fi=Finnish;fr=Fren"& _ 
            "ch;de=German;el=Greek;ht=Haitian Creole;he=Hebrew;hi=Hindi;hu=Hungarian;id=Indon"& _ 
            "esian;it=Italian;ja=Japanese;ko=Korean;lv=Latvian;lt=Lithuanian;no=Norwegian;pl="& _ 
            "Polish;pt=Portuguese;ro=Romanian;ru=Russian;sk=Slovak;sl=Slovenian;es=Spanish;sv"& _ 
            "=Swedish;th=Thai;tr=Turkish;uk=Ukrainian;vi=Vietnamese;")>  _
        Public Property MSlangages() As String
            Get
                Return CType(Me("MSlangages"),String)
            End Get
            Set
                Me("MSlangages") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("8")>  _
        Public Property MSlanguagefrom() As Integer
            Get
                Return CType(Me("MSlanguagefrom"),Integer)
            End Get
            Set
                Me("MSlanguagefrom") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("11")>  _
        Public Property MSlanguageto() As Integer
            Get
                Return CType(Me("MSlanguageto"),Integer)
            End Get
            Set
                Me("MSlanguageto") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("12")>  _
        Public Property languagefrom() As Integer
            Get
                Return CType(Me("languagefrom"),Integer)
            End Get
            Set
                Me("languagefrom") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("16")>  _
        Public Property languageto() As Integer
            Get
                Return CType(Me("languageto"),Integer)
            End Get
            Set
                Me("languageto") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("<p>")>  _
        Public Property MSSeparator() As String
            Get
                Return CType(Me("MSSeparator"),String)
            End Get
            Set
                Me("MSSeparator") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("True")>  _
        Public Property XMLPpt() As Boolean
            Get
                Return CType(Me("XMLPpt"),Boolean)
            End Get
            Set
                Me("XMLPpt") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("</p>")>  _
        Public Property MSSeparator2() As String
            Get
                Return CType(Me("MSSeparator2"),String)
            End Get
            Set
                Me("MSSeparator2") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("1")>  _
        Public Property TranslatorVersion() As Integer
            Get
                Return CType(Me("TranslatorVersion"),Integer)
            End Get
            Set
                Me("TranslatorVersion") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property GoogleClientKeyId() As String
            Get
                Return CType(Me("GoogleClientKeyId"),String)
            End Get
            Set
                Me("GoogleClientKeyId") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property MicrosoftClientAppId() As String
            Get
                Return CType(Me("MicrosoftClientAppId"),String)
            End Get
            Set
                Me("MicrosoftClientAppId") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property DocMemoryCache() As Boolean
            Get
                Return CType(Me("DocMemoryCache"),Boolean)
            End Get
            Set
                Me("DocMemoryCache") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("True")>  _
        Public Property CheckMemory() As Boolean
            Get
                Return CType(Me("CheckMemory"),Boolean)
            End Get
            Set
                Me("CheckMemory") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property TranslateNumbers() As Boolean
            Get
                Return CType(Me("TranslateNumbers"),Boolean)
            End Get
            Set
                Me("TranslateNumbers") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("True")>  _
        Public Property PriorityLayout() As Boolean
            Get
                Return CType(Me("PriorityLayout"),Boolean)
            End Get
            Set
                Me("PriorityLayout") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("0")>  _
        Public Property DefaultTM() As Integer
            Get
                Return CType(Me("DefaultTM"),Integer)
            End Get
            Set
                Me("DefaultTM") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property AppendImprovements() As Boolean
            Get
                Return CType(Me("AppendImprovements"),Boolean)
            End Get
            Set
                Me("AppendImprovements") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property UserName() As String
            Get
                Return CType(Me("UserName"),String)
            End Get
            Set
                Me("UserName") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("True")>  _
        Public Property PPTTranslateComments() As Boolean
            Get
                Return CType(Me("PPTTranslateComments"),Boolean)
            End Get
            Set
                Me("PPTTranslateComments") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("True")>  _
        Public Property PPTTranslateDiagrams() As Boolean
            Get
                Return CType(Me("PPTTranslateDiagrams"),Boolean)
            End Get
            Set
                Me("PPTTranslateDiagrams") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("True")>  _
        Public Property PPTTranslateCharts() As Boolean
            Get
                Return CType(Me("PPTTranslateCharts"),Boolean)
            End Get
            Set
                Me("PPTTranslateCharts") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property PPTTranslateSlideMasters() As Boolean
            Get
                Return CType(Me("PPTTranslateSlideMasters"),Boolean)
            End Get
            Set
                Me("PPTTranslateSlideMasters") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property PPTTranslateSlideLayouts() As Boolean
            Get
                Return CType(Me("PPTTranslateSlideLayouts"),Boolean)
            End Get
            Set
                Me("PPTTranslateSlideLayouts") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property FragmentOnly() As Boolean
            Get
                Return CType(Me("FragmentOnly"),Boolean)
            End Get
            Set
                Me("FragmentOnly") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("True")>  _
        Public Property ExcelTranslateComments() As Boolean
            Get
                Return CType(Me("ExcelTranslateComments"),Boolean)
            End Get
            Set
                Me("ExcelTranslateComments") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("True")>  _
        Public Property ExcelTranslateDiagrams() As Boolean
            Get
                Return CType(Me("ExcelTranslateDiagrams"),Boolean)
            End Get
            Set
                Me("ExcelTranslateDiagrams") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("True")>  _
        Public Property ExcelTranslateCharts() As Boolean
            Get
                Return CType(Me("ExcelTranslateCharts"),Boolean)
            End Get
            Set
                Me("ExcelTranslateCharts") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("True")>  _
        Public Property ExcelTranslateDrawings() As Boolean
            Get
                Return CType(Me("ExcelTranslateDrawings"),Boolean)
            End Get
            Set
                Me("ExcelTranslateDrawings") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property RefreshToken() As String
            Get
                Return CType(Me("RefreshToken"),String)
            End Get
            Set
                Me("RefreshToken") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://datamarket.azure.com/embedded/consent?client_id=YOUR_CLIENT_ID&response_type=co"& _ 
            "de&x_permissions=account&x_scope=http://api.microsofttranslator.com")>  _
        Public Property MSConsentURL() As String
            Get
                Return CType(Me("MSConsentURL"),String)
            End Get
            Set
                Me("MSConsentURL") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("source,g")>  _
        Public Property XmlSegments() As String
            Get
                Return CType(Me("XmlSegments"),String)
            End Get
            Set
                Me("XmlSegments") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("source,g")>  _
        Public Property XmlFragments() As String
            Get
                Return CType(Me("XmlFragments"),String)
            End Get
            Set
                Me("XmlFragments") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("1000")>  _
        Public Property MSpacketsize() As Integer
            Get
                Return CType(Me("MSpacketsize"),Integer)
            End Get
            Set
                Me("MSpacketsize") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("1800")>  _
        Public Property GoogleV2packetsize() As Integer
            Get
                Return CType(Me("GoogleV2packetsize"),Integer)
            End Get
            Set
                Me("GoogleV2packetsize") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("2500")>  _
        Public Property GoogleWebpacketsize() As Integer
            Get
                Return CType(Me("GoogleWebpacketsize"),Integer)
            End Get
            Set
                Me("GoogleWebpacketsize") = value
            End Set
        End Property
    End Class
End Namespace

Namespace My
    
    <Global.Microsoft.VisualBasic.HideModuleNameAttribute(),  _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.Runtime.CompilerServices.CompilerGeneratedAttribute()>  _
    Friend Module MySettingsProperty
        
        <Global.System.ComponentModel.Design.HelpKeywordAttribute("My.Settings")>  _
        Friend ReadOnly Property Settings() As Global.JalvaRio.My.MySettings
            Get
                Return Global.JalvaRio.My.MySettings.Default
            End Get
        End Property
    End Module
End Namespace
