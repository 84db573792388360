Option Strict On
Option Explicit On

Namespace My.Resources

    '''<summary>
    '''  A strongly-typed resource class for looking up the program's images. Each image is a blank
    '''  placeholder (My/Resources/blank.png).
    '''</summary>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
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
                    Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager("EVNEFEN.Resources", GetType(Resources).Assembly)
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

        Friend ReadOnly Property access_search_64() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("access_search_64", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property account_icon() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("account_icon", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Accounts_T_64() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Accounts_T_64", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property add_24() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("add_24", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Attendances_T_PNG() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Attendances_T_PNG", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Bookings_T_PNG() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Bookings_T_PNG", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property childcare_easypay_logo() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("childcare_easypay_logo", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Children_T() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Children_T", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property deletered() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("deletered", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property diskette_write_24() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("diskette_write_24", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Enrolments_T_PNG() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Enrolments_T_PNG", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Ezi_Debit_T() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Ezi_Debit_T", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property ezypay_icon() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("ezypay_icon", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Families_T() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Families_T", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Generate_T() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Generate_T", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property icons8_print_48() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("icons8_print_48", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property message_icon() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("message_icon", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property OasisLogo() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("OasisLogo", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Payments_T() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Payments_T", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Query_T_PNG() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Query_T_PNG", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Reports_CCMS_T_PNG() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Reports_CCMS_T_PNG", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Reports_KM_T_PNG() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Reports_KM_T_PNG", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property RubbishBinFull() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("RubbishBinFull", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Settings_T() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Settings_T", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Tools_Blue() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Tools_Blue", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Tools_Orange() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Tools_Orange", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Vacancies_PNG_Transparent2() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Vacancies_PNG_Transparent2", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property WaitingList_T_PNG() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("WaitingList_T_PNG", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
    End Module
End Namespace
