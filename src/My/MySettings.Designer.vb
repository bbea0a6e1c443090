Option Strict On
Option Explicit On


Namespace My
    
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("Microsoft.VisualStudio.Editors.SettingsDesigner.SettingsSingleFileGenerator", "9.0.0.0"),  _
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
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property Databaselocatie() As String
            Get
                Return CType(Me("Databaselocatie"),String)
            End Get
            Set
                Me("Databaselocatie") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property Norm1Status() As Boolean
            Get
                Return CType(Me("Norm1Status"),Boolean)
            End Get
            Set
                Me("Norm1Status") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property Norm2Status() As Boolean
            Get
                Return CType(Me("Norm2Status"),Boolean)
            End Get
            Set
                Me("Norm2Status") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property Norm3Status() As Boolean
            Get
                Return CType(Me("Norm3Status"),Boolean)
            End Get
            Set
                Me("Norm3Status") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property Norm4Status() As Boolean
            Get
                Return CType(Me("Norm4Status"),Boolean)
            End Get
            Set
                Me("Norm4Status") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property Norm5Status() As Boolean
            Get
                Return CType(Me("Norm5Status"),Boolean)
            End Get
            Set
                Me("Norm5Status") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("Euronorm")>  _
        Public Property Norm1() As String
            Get
                Return CType(Me("Norm1"),String)
            End Get
            Set
                Me("Norm1") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("DIN")>  _
        Public Property Norm2() As String
            Get
                Return CType(Me("Norm2"),String)
            End Get
            Set
                Me("Norm2") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("Werkstoffnr")>  _
        Public Property Norm3() As String
            Get
                Return CType(Me("Norm3"),String)
            End Get
            Set
                Me("Norm3") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("BS")>  _
        Public Property Norm4() As String
            Get
                Return CType(Me("Norm4"),String)
            End Get
            Set
                Me("Norm4") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("AFNOR")>  _
        Public Property Norm5() As String
            Get
                Return CType(Me("Norm5"),String)
            End Get
            Set
                Me("Norm5") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("AISI")>  _
        Public Property Norm6() As String
            Get
                Return CType(Me("Norm6"),String)
            End Get
            Set
                Me("Norm6") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property Norm6Status() As Boolean
            Get
                Return CType(Me("Norm6Status"),Boolean)
            End Get
            Set
                Me("Norm6Status") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("UNS")>  _
        Public Property Norm7() As String
            Get
                Return CType(Me("Norm7"),String)
            End Get
            Set
                Me("Norm7") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property Norm7Status() As Boolean
            Get
                Return CType(Me("Norm7Status"),Boolean)
            End Get
            Set
                Me("Norm7Status") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("UNI")>  _
        Public Property Norm8() As String
            Get
                Return CType(Me("Norm8"),String)
            End Get
            Set
                Me("Norm8") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property Norm8Status() As Boolean
            Get
                Return CType(Me("Norm8Status"),Boolean)
            End Get
            Set
                Me("Norm8Status") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("JIS")>  _
        Public Property Norm9() As String
            Get
                Return CType(Me("Norm9"),String)
            End Get
            Set
                Me("Norm9") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property Norm9Status() As Boolean
            Get
                Return CType(Me("Norm9Status"),Boolean)
            End Get
            Set
                Me("Norm9Status") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("C:\Program Files\Autodesk\Inventor 2011\Textures\surfaces")>  _
        Public Property Surfacelocatie() As String
            Get
                Return CType(Me("Surfacelocatie"),String)
            End Get
            Set
                Me("Surfacelocatie") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property UseFileName() As Boolean
            Get
                Return CType(Me("UseFileName"),Boolean)
            End Get
            Set
                Me("UseFileName") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("=Ø<OD>mm  /  L=<G_L>mm")>  _
        Public Property Rondstaf() As String
            Get
                Return CType(Me("Rondstaf"),String)
            End Get
            Set
                Me("Rondstaf") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("=Ø<OD>x<XT>mm  /  L=<G_L>mm")>  _
        Public Property Buis() As String
            Get
                Return CType(Me("Buis"),String)
            End Get
            Set
                Me("Buis") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("=≠<XB>x<Thickness>mm  /  L=<G_L>mm")>  _
        Public Property Plat() As String
            Get
                Return CType(Me("Plat"),String)
            End Get
            Set
                Me("Plat") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("=t=<Thickness>mm")>  _
        Public Property Plaat() As String
            Get
                Return CType(Me("Plaat"),String)
            End Get
            Set
                Me("Plaat") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("=□<XB>mm  /  L=<G_L>mm")>  _
        Public Property Vierkant() As String
            Get
                Return CType(Me("Vierkant"),String)
            End Get
            Set
                Me("Vierkant") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("None")>  _
        Public Property Project() As String
            Get
                Return CType(Me("Project"),String)
            End Get
            Set
                Me("Project") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("1")>  _
        Public Property ProjectID() As String
            Get
                Return CType(Me("ProjectID"),String)
            End Get
            Set
                Me("ProjectID") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("Data Source=C:\Program Files\MatProp\Matlib2.db3;")>  _
        Public Property ConnString() As String
            Get
                Return CType(Me("ConnString"),String)
            End Get
            Set
                Me("ConnString") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("C:\Temp")>  _
        Public Property FlatPatternlocatie() As String
            Get
                Return CType(Me("FlatPatternlocatie"),String)
            End Get
            Set
                Me("FlatPatternlocatie") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property ConfigCompany() As String
            Get
                Return CType(Me("ConfigCompany"),String)
            End Get
            Set
                Me("ConfigCompany") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("Contour")>  _
        Public Property ContourLayerName() As String
            Get
                Return CType(Me("ContourLayerName"),String)
            End Get
            Set
                Me("ContourLayerName") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("Etch")>  _
        Public Property BendLayerName() As String
            Get
                Return CType(Me("BendLayerName"),String)
            End Get
            Set
                Me("BendLayerName") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("True")>  _
        Public Property FlatPatternCheck() As Boolean
            Get
                Return CType(Me("FlatPatternCheck"),Boolean)
            End Get
            Set
                Me("FlatPatternCheck") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("White")>  _
        Public Property ContourColor() As Global.System.Drawing.Color
            Get
                Return CType(Me("ContourColor"),Global.System.Drawing.Color)
            End Get
            Set
                Me("ContourColor") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("Yellow")>  _
        Public Property BendColor() As Global.System.Drawing.Color
            Get
                Return CType(Me("BendColor"),Global.System.Drawing.Color)
            End Get
            Set
                Me("BendColor") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property LibraryLocatie() As String
            Get
                Return CType(Me("LibraryLocatie"),String)
            End Get
            Set
                Me("LibraryLocatie") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property PartsListSort() As Boolean
            Get
                Return CType(Me("PartsListSort"),Boolean)
            End Get
            Set
                Me("PartsListSort") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property SetScale() As Boolean
            Get
                Return CType(Me("SetScale"),Boolean)
            End Get
            Set
                Me("SetScale") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property SetPolyline() As Boolean
            Get
                Return CType(Me("SetPolyline"),Boolean)
            End Get
            Set
                Me("SetPolyline") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property PropConfigLocatie() As String
            Get
                Return CType(Me("PropConfigLocatie"),String)
            End Get
            Set
                Me("PropConfigLocatie") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("File name")>  _
        Public Property FileName1() As String
            Get
                Return CType(Me("FileName1"),String)
            End Get
            Set
                Me("FileName1") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("True")>  _
        Public Property FileName1Status() As Boolean
            Get
                Return CType(Me("FileName1Status"),Boolean)
            End Get
            Set
                Me("FileName1Status") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("Part nr.")>  _
        Public Property FileName2() As String
            Get
                Return CType(Me("FileName2"),String)
            End Get
            Set
                Me("FileName2") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property FileName2Status() As Boolean
            Get
                Return CType(Me("FileName2Status"),Boolean)
            End Get
            Set
                Me("FileName2Status") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("Revision")>  _
        Public Property FileName3() As String
            Get
                Return CType(Me("FileName3"),String)
            End Get
            Set
                Me("FileName3") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property FileName3Status() As Boolean
            Get
                Return CType(Me("FileName3Status"),Boolean)
            End Get
            Set
                Me("FileName3Status") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("Material")>  _
        Public Property FileName4() As String
            Get
                Return CType(Me("FileName4"),String)
            End Get
            Set
                Me("FileName4") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property FileName4Status() As Boolean
            Get
                Return CType(Me("FileName4Status"),Boolean)
            End Get
            Set
                Me("FileName4Status") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("Qty")>  _
        Public Property FileName5() As String
            Get
                Return CType(Me("FileName5"),String)
            End Get
            Set
                Me("FileName5") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property FileName5Status() As String
            Get
                Return CType(Me("FileName5Status"),String)
            End Get
            Set
                Me("FileName5Status") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("Thickness")>  _
        Public Property FileName6() As String
            Get
                Return CType(Me("FileName6"),String)
            End Get
            Set
                Me("FileName6") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property FileName6Status() As String
            Get
                Return CType(Me("FileName6Status"),String)
            End Get
            Set
                Me("FileName6Status") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("Dimensions")>  _
        Public Property FileName7() As String
            Get
                Return CType(Me("FileName7"),String)
            End Get
            Set
                Me("FileName7") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property FileName7Status() As String
            Get
                Return CType(Me("FileName7Status"),String)
            End Get
            Set
                Me("FileName7Status") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("mm")>  _
        Public Property SuffixForUnits() As String
            Get
                Return CType(Me("SuffixForUnits"),String)
            End Get
            Set
                Me("SuffixForUnits") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("0")>  _
        Public Property SetFileName() As Integer
            Get
                Return CType(Me("SetFileName"),Integer)
            End Get
            Set
                Me("SetFileName") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property DOSname() As String
            Get
                Return CType(Me("DOSname"),String)
            End Get
            Set
                Me("DOSname") = value
            End Set
        End Property
    End Class
End Namespace
