Option Strict On
Option Explicit On

Namespace My.Resources

    '''<summary>
    '''  A strongly-typed resource class, for looking up localized strings, etc.
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "16.0.0.0"),
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
     Global.System.Runtime.CompilerServices.CompilerGeneratedAttribute(),
     Global.Microsoft.VisualBasic.HideModuleNameAttribute()>
    Friend Module Resources

        Private resourceMan As Global.System.Resources.ResourceManager

        Private resourceCulture As Global.System.Globalization.CultureInfo

        '''<summary>
        '''  Returns the cached ResourceManager instance used by this class.
        '''</summary>
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>
        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager("EvroLor.UserManagement.Resources", GetType(Resources).Assembly)
                    resourceMan = temp
                End If
                Return resourceMan
            End Get
        End Property

        '''<summary>
        '''  Overrides the current thread's CurrentUICulture property for all
        '''  resource lookups using this strongly typed resource class.
        '''</summary>
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>
        Friend Property Culture() As Global.System.Globalization.CultureInfo
            Get
                Return resourceCulture
            End Get
            Set(ByVal value As Global.System.Globalization.CultureInfo)
                resourceCulture = value
            End Set
        End Property

        '''<summary>
        '''  Looks up a localized string similar to Wassermann.
        '''</summary>
        Friend ReadOnly Property WORD_Aquarius() As String
            Get
                Return ResourceManager.GetString("WORD_Aquarius", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to Widder.
        '''</summary>
        Friend ReadOnly Property WORD_Aries() As String
            Get
                Return ResourceManager.GetString("WORD_Aries", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to Assistent.
        '''</summary>
        Friend ReadOnly Property WORD_Assistant() As String
            Get
                Return ResourceManager.GetString("WORD_Assistant", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to Krebs.
        '''</summary>
        Friend ReadOnly Property WORD_Cancer() As String
            Get
                Return ResourceManager.GetString("WORD_Cancer", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to Steinbock.
        '''</summary>
        Friend ReadOnly Property WORD_Capricornus() As String
            Get
                Return ResourceManager.GetString("WORD_Capricornus", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to Zwillinge.
        '''</summary>
        Friend ReadOnly Property WORD_Gemini() As String
            Get
                Return ResourceManager.GetString("WORD_Gemini", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to Leiter.
        '''</summary>
        Friend ReadOnly Property WORD_Leader() As String
            Get
                Return ResourceManager.GetString("WORD_Leader", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to Löwe.
        '''</summary>
        Friend ReadOnly Property WORD_Leo() As String
            Get
                Return ResourceManager.GetString("WORD_Leo", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to Waage.
        '''</summary>
        Friend ReadOnly Property WORD_Libra() As String
            Get
                Return ResourceManager.GetString("WORD_Libra", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to Fische.
        '''</summary>
        Friend ReadOnly Property WORD_Pisces() As String
            Get
                Return ResourceManager.GetString("WORD_Pisces", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to Schütze.
        '''</summary>
        Friend ReadOnly Property WORD_Sagittarius() As String
            Get
                Return ResourceManager.GetString("WORD_Sagittarius", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to Skorpion.
        '''</summary>
        Friend ReadOnly Property WORD_Scorpio() As String
            Get
                Return ResourceManager.GetString("WORD_Scorpio", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to Standard.
        '''</summary>
        Friend ReadOnly Property WORD_Standard() As String
            Get
                Return ResourceManager.GetString("WORD_Standard", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to Stier.
        '''</summary>
        Friend ReadOnly Property WORD_Taurus() As String
            Get
                Return ResourceManager.GetString("WORD_Taurus", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to Jungfrau.
        '''</summary>
        Friend ReadOnly Property WORD_Virgo() As String
            Get
                Return ResourceManager.GetString("WORD_Virgo", resourceCulture)
            End Get
        End Property
    End Module
End Namespace
