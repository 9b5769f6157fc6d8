' Holds process-wide string settings for titles, report locations and report parameters, filled
' once from the application's appSettings section. The shared constructor calls SetValues, which
' enumerates the class's public properties by reflection, reads the appSettings key that matches
' each property's name through AppSettingsReader, and writes the result back through that
' property's setter into its private shared field. A key that cannot be read gives an empty
' string, while a setter that throws ends the loop and leaves the remaining properties at their
' initial defaults. All state is shared, so every part of the program sees the same values, and
' any code can overwrite them through the public setters after loading.
Option Explicit On 
Option Strict On

Imports System.Configuration
Imports System.Reflection

''' <summary>
''' Shared titles, report paths and report parameters. Each public property name is also the
''' appSettings key it is loaded from, so renaming a property changes which key it reads.
''' </summary>
Public Class Constants

    'CAUTION ! DO NOT AFFECT THE ORDER OF THE FILELDS

#Region " COMMON FIELDS "
    ''' <summary>
    ''' The single-space defaults only last until the shared constructor runs, because SetValues
    ''' writes to every public property unless an error ends its loop early.
    ''' </summary>
    Private Shared mstrMY_TITLE As String = " "
    ''' <summary>
    ''' The first access to this or any other shared member from outside the class runs the shared
    ''' constructor before the getter returns. A caller therefore cannot observe a field before
    ''' SetValues has had its turn.
    ''' </summary>
    Public Shared Property MY_TITLE() As String
        Get
            Return mstrMY_TITLE
        End Get
        Set(ByVal Value As String)
            ' SetValues assigns through these setters by reflection, so any logic added to a
            ' setter also runs during loading.
            mstrMY_TITLE = Value
        End Set
    End Property

    ''' <summary>
    ''' Like every field here, this one is written only through its property's setter, whether by
    ''' SetValues or by other code. No other member of the class reads or changes the field
    ''' directly.
    ''' </summary>
    Private Shared mstrCLIENT_NAME As String = " "
    Public Shared Property CLIENT_NAME() As String
        Get
            Return mstrCLIENT_NAME
        End Get
        Set(ByVal Value As String)
            mstrCLIENT_NAME = Value
        End Set
    End Property

    ''' <summary>
    ''' The value is kept as the raw config string, with no check of its format or length. An absent
    ''' key leaves it as an empty string.
    ''' </summary>
    Private Shared mstrSEBI_REG_NO As String = " "
    Public Shared Property SEBI_REG_NO() As String
        Get
            Return mstrSEBI_REG_NO
        End Get
        Set(ByVal Value As String)
            mstrSEBI_REG_NO = Value
        End Set
    End Property

    ''' <summary>
    ''' WEB_SITE and WEB_SITE_LINK_NAME are separate keys, so setting one in config does not fill
    ''' the other.
    ''' </summary>
    Private Shared mstrWEB_SITE As String = " "
    Public Shared Property WEB_SITE() As String
        Get
            Return mstrWEB_SITE
        End Get
        Set(ByVal Value As String)
            mstrWEB_SITE = Value
        End Set
    End Property


    Private Shared mstrWEB_SITE_LINK_NAME As String = " "
    Public Shared Property WEB_SITE_LINK_NAME() As String
        Get
            Return mstrWEB_SITE_LINK_NAME
        End Get
        Set(ByVal Value As String)
            mstrWEB_SITE_LINK_NAME = Value
        End Set
    End Property
#End Region

#Region " REPORT PATH "

    ''' <summary>
    ''' Report locations, read from keys with the same names as these properties.
    ''' </summary>
    Private Shared mstrWEB_HISTORY_REPORT As String = " "
    ''' <summary>
    ''' Stored exactly as read: no path is resolved, trimmed or checked for existence here. A
    ''' missing key makes this an empty string, which callers receive unchanged.
    ''' </summary>
    Public Shared Property WEB_HISTORY_REPORT() As String
        Get
            Return mstrWEB_HISTORY_REPORT
        End Get
        Set(ByVal Value As String)
            mstrWEB_HISTORY_REPORT = Value
        End Set
    End Property

    Private Shared mstrWEB_PAYOUT_REPORT As String = " "
    Public Shared Property WEB_PAYOUT_REPORT() As String
        Get
            Return mstrWEB_PAYOUT_REPORT
        End Get
        Set(ByVal Value As String)
            mstrWEB_PAYOUT_REPORT = Value
        End Set
    End Property

    Private Shared mstrWEB_PORTFOLIO_REPORT As String = " "
    Public Shared Property WEB_PORTFOLIO_REPORT() As String
        Get
            Return mstrWEB_PORTFOLIO_REPORT
        End Get
        Set(ByVal Value As String)
            mstrWEB_PORTFOLIO_REPORT = Value
        End Set
    End Property

    Private Shared mstrWEB_OTHER_SERVICES_REPORT As String = " "
    Public Shared Property WEB_OTHER_SERVICES_REPORT() As String
        Get
            Return mstrWEB_OTHER_SERVICES_REPORT
        End Get
        Set(ByVal Value As String)
            mstrWEB_OTHER_SERVICES_REPORT = Value
        End Set
    End Property

    Private Shared mstrWEB_DAILY_REPORT As String = " "
    Public Shared Property WEB_DAILY_REPORT() As String
        Get
            Return mstrWEB_DAILY_REPORT
        End Get
        Set(ByVal Value As String)
            mstrWEB_DAILY_REPORT = Value
        End Set
    End Property

    ''' <summary>
    ''' The config key has an underscore in BANK_TRANSACTION, while its parameter keys below use
    ''' BANKTRANSACTION.
    ''' </summary>
    Private Shared mstrWEB_BANK_TRANSACTION_REPORT As String = " "
    ''' <summary>
    ''' To set this from config, the key must be spelled WEB_BANK_TRANSACTION_REPORT. A key named
    ''' WEB_BANKTRANSACTION_REPORT would match no property and be ignored, and this property would
    ''' become an empty string.
    ''' </summary>
    Public Shared Property WEB_BANK_TRANSACTION_REPORT() As String
        Get
            Return mstrWEB_BANK_TRANSACTION_REPORT
        End Get
        Set(ByVal Value As String)
            mstrWEB_BANK_TRANSACTION_REPORT = Value
        End Set
    End Property

#End Region

#Region " REPORT PARAMS "

    ''' <summary>
    ''' PARAM1 keys end in _VALUES for these reports, but PARAM2 to PARAM4 do not.
    ''' </summary>
    Private Shared mstrWEB_HISTORY_REPORT_PARAM1_VALUES As String = " "
    ''' <summary>
    ''' Example: if appSettings has WEB_HISTORY_REPORT_PARAM1_VALUES, SetValues stores its value
    ''' here. If the key is instead named WEB_HISTORY_REPORT_PARAM1, no property reads it and this
    ''' property ends up as an empty string.
    ''' </summary>
    Public Shared Property WEB_HISTORY_REPORT_PARAM1_VALUES() As String
        Get
            Return mstrWEB_HISTORY_REPORT_PARAM1_VALUES
        End Get
        Set(ByVal Value As String)
            mstrWEB_HISTORY_REPORT_PARAM1_VALUES = Value
        End Set
    End Property


    Private Shared mstrWEB_PAYOUT_REPORT_PARAM1_VALUES As String = " "
    Public Shared Property WEB_PAYOUT_REPORT_PARAM1_VALUES() As String
        Get
            Return mstrWEB_PAYOUT_REPORT_PARAM1_VALUES
        End Get
        Set(ByVal Value As String)
            mstrWEB_PAYOUT_REPORT_PARAM1_VALUES = Value
        End Set
    End Property


    Private Shared mstrWEB_PORTFOLIO_REPORT_PARAM1_VALUES As String = " "
    Public Shared Property WEB_PORTFOLIO_REPORT_PARAM1_VALUES() As String
        Get
            Return mstrWEB_PORTFOLIO_REPORT_PARAM1_VALUES
        End Get
        Set(ByVal Value As String)
            mstrWEB_PORTFOLIO_REPORT_PARAM1_VALUES = Value
        End Set
    End Property


    Private Shared mstrWEB_OTHER_SERVICES_REPORT_PARAM1_VALUES As String = " "
    Public Shared Property WEB_OTHER_SERVICES_REPORT_PARAM1_VALUES() As String
        Get
            Return mstrWEB_OTHER_SERVICES_REPORT_PARAM1_VALUES
        End Get
        Set(ByVal Value As String)
            mstrWEB_OTHER_SERVICES_REPORT_PARAM1_VALUES = Value
        End Set
    End Property


    Private Shared mstrWEB_DAILY_REPORT_PARAM1_VALUES As String = " "
    Public Shared Property WEB_DAILY_REPORT_PARAM1_VALUES() As String
        Get
            Return mstrWEB_DAILY_REPORT_PARAM1_VALUES
        End Get
        Set(ByVal Value As String)
            mstrWEB_DAILY_REPORT_PARAM1_VALUES = Value
        End Set
    End Property

    ''' <summary>
    ''' Unlike the other PARAM1 keys, this one has no _VALUES suffix.
    ''' </summary>
    Private Shared mstrWEB_BANKTRANSACTION_REPORT_PARAM1 As String = " "
    Public Shared Property WEB_BANKTRANSACTION_REPORT_PARAM1() As String
        Get
            Return mstrWEB_BANKTRANSACTION_REPORT_PARAM1
        End Get
        Set(ByVal Value As String)
            mstrWEB_BANKTRANSACTION_REPORT_PARAM1 = Value
        End Set
    End Property


    ''' <summary>
    ''' Each report's PARAM2 to PARAM4 are independent keys. Nothing here checks that a report has
    ''' all its parameters configured, so a missing one just becomes an empty string.
    ''' </summary>
    Private Shared mstrWEB_HISTORY_REPORT_PARAM2 As String = " "
    Public Shared Property WEB_HISTORY_REPORT_PARAM2() As String
        Get
            Return mstrWEB_HISTORY_REPORT_PARAM2
        End Get
        Set(ByVal Value As String)
            mstrWEB_HISTORY_REPORT_PARAM2 = Value
        End Set
    End Property


    Private Shared mstrWEB_PAYOUT_REPORT_PARAM2 As String = " "
    Public Shared Property WEB_PAYOUT_REPORT_PARAM2() As String
        Get
            Return mstrWEB_PAYOUT_REPORT_PARAM2
        End Get
        Set(ByVal Value As String)
            mstrWEB_PAYOUT_REPORT_PARAM2 = Value
        End Set
    End Property


    Private Shared mstrWEB_PORTFOLIO_REPORT_PARAM2 As String = " "
    Public Shared Property WEB_PORTFOLIO_REPORT_PARAM2() As String
        Get
            Return mstrWEB_PORTFOLIO_REPORT_PARAM2
        End Get
        Set(ByVal Value As String)
            mstrWEB_PORTFOLIO_REPORT_PARAM2 = Value
        End Set
    End Property


    Private Shared mstrWEB_OTHER_SERVICES_REPORT_PARAM2 As String = " "
    Public Shared Property WEB_OTHER_SERVICES_REPORT_PARAM2() As String
        Get
            Return mstrWEB_OTHER_SERVICES_REPORT_PARAM2
        End Get
        Set(ByVal Value As String)
            mstrWEB_OTHER_SERVICES_REPORT_PARAM2 = Value
        End Set
    End Property


    Private Shared mstrWEB_DAILY_REPORT_PARAM2 As String = " "
    Public Shared Property WEB_DAILY_REPORT_PARAM2() As String
        Get
            Return mstrWEB_DAILY_REPORT_PARAM2
        End Get
        Set(ByVal Value As String)
            mstrWEB_DAILY_REPORT_PARAM2 = Value
        End Set
    End Property

    ''' <summary>
    ''' The bank transaction parameters sit between the DAILY PARAM2 and HISTORY PARAM3 entries
    ''' rather than grouped by number. A property's position in the file does not change which key
    ''' it reads; only its name does.
    ''' </summary>
    Private Shared mstrWEB_BANKTRANSACTION_REPORT_PARAM2 As String = " "
    Public Shared Property WEB_BANKTRANSACTION_REPORT_PARAM2() As String
        Get
            Return mstrWEB_BANKTRANSACTION_REPORT_PARAM2
        End Get
        Set(ByVal Value As String)
            mstrWEB_BANKTRANSACTION_REPORT_PARAM2 = Value
        End Set
    End Property

    Private Shared mstrWEB_BANKTRANSACTION_REPORT_PARAM3 As String = " "
    Public Shared Property WEB_BANKTRANSACTION_REPORT_PARAM3() As String
        Get
            Return mstrWEB_BANKTRANSACTION_REPORT_PARAM3
        End Get
        Set(ByVal Value As String)
            mstrWEB_BANKTRANSACTION_REPORT_PARAM3 = Value
        End Set
    End Property


    Private Shared mstrWEB_BANKTRANSACTION_REPORT_PARAM4 As String = " "
    Public Shared Property WEB_BANKTRANSACTION_REPORT_PARAM4() As String
        Get
            Return mstrWEB_BANKTRANSACTION_REPORT_PARAM4
        End Get
        Set(ByVal Value As String)
            mstrWEB_BANKTRANSACTION_REPORT_PARAM4 = Value
        End Set
    End Property

    ''' <summary>
    ''' PARAM3 values are read under the same rule as PARAM2: the key is the exact property name,
    ''' and there is no _VALUES suffix.
    ''' </summary>
    Private Shared mstrWEB_HISTORY_REPORT_PARAM3 As String = " "
    Public Shared Property WEB_HISTORY_REPORT_PARAM3() As String
        Get
            Return mstrWEB_HISTORY_REPORT_PARAM3
        End Get
        Set(ByVal Value As String)
            mstrWEB_HISTORY_REPORT_PARAM3 = Value
        End Set
    End Property


    Private Shared mstrWEB_PAYOUT_REPORT_PARAM3 As String = " "
    Public Shared Property WEB_PAYOUT_REPORT_PARAM3() As String
        Get
            Return mstrWEB_PAYOUT_REPORT_PARAM3
        End Get
        Set(ByVal Value As String)
            mstrWEB_PAYOUT_REPORT_PARAM3 = Value
        End Set
    End Property


    Private Shared mstrWEB_PORTFOLIO_REPORT_PARAM3 As String = " "
    Public Shared Property WEB_PORTFOLIO_REPORT_PARAM3() As String
        Get
            Return mstrWEB_PORTFOLIO_REPORT_PARAM3
        End Get
        Set(ByVal Value As String)
            mstrWEB_PORTFOLIO_REPORT_PARAM3 = Value
        End Set
    End Property


    Private Shared mstrWEB_OTHER_SERVICES_REPORT_PARAM3 As String = " "
    Public Shared Property WEB_OTHER_SERVICES_REPORT_PARAM3() As String
        Get
            Return mstrWEB_OTHER_SERVICES_REPORT_PARAM3
        End Get
        Set(ByVal Value As String)
            mstrWEB_OTHER_SERVICES_REPORT_PARAM3 = Value
        End Set
    End Property


    Private Shared mstrWEB_DAILY_REPORT_PARAM3 As String = " "
    Public Shared Property WEB_DAILY_REPORT_PARAM3() As String
        Get
            Return mstrWEB_DAILY_REPORT_PARAM3
        End Get
        Set(ByVal Value As String)
            mstrWEB_DAILY_REPORT_PARAM3 = Value
        End Set
    End Property


    ''' <summary>
    ''' Example: with WEB_HISTORY_REPORT_PARAM4 absent from config but the other three history
    ''' parameters present, this property alone becomes an empty string.
    ''' </summary>
    Private Shared mstrWEB_HISTORY_REPORT_PARAM4 As String = " "
    Public Shared Property WEB_HISTORY_REPORT_PARAM4() As String
        Get
            Return mstrWEB_HISTORY_REPORT_PARAM4
        End Get
        Set(ByVal Value As String)
            mstrWEB_HISTORY_REPORT_PARAM4 = Value
        End Set
    End Property


    Private Shared mstrWEB_PAYOUT_REPORT_PARAM4 As String = " "
    Public Shared Property WEB_PAYOUT_REPORT_PARAM4() As String
        Get
            Return mstrWEB_PAYOUT_REPORT_PARAM4
        End Get
        Set(ByVal Value As String)
            mstrWEB_PAYOUT_REPORT_PARAM4 = Value
        End Set
    End Property


    Private Shared mstrWEB_PORTFOLIO_REPORT_PARAM4 As String = " "
    Public Shared Property WEB_PORTFOLIO_REPORT_PARAM4() As String
        Get
            Return mstrWEB_PORTFOLIO_REPORT_PARAM4
        End Get
        Set(ByVal Value As String)
            mstrWEB_PORTFOLIO_REPORT_PARAM4 = Value
        End Set
    End Property


    Private Shared mstrWEB_OTHER_SERVICES_REPORT_PARAM4 As String = " "
    Public Shared Property WEB_OTHER_SERVICES_REPORT_PARAM4() As String
        Get
            Return mstrWEB_OTHER_SERVICES_REPORT_PARAM4
        End Get
        Set(ByVal Value As String)
            mstrWEB_OTHER_SERVICES_REPORT_PARAM4 = Value
        End Set
    End Property


    Private Shared mstrWEB_DAILY_REPORT_PARAM4 As String = " "
    Public Shared Property WEB_DAILY_REPORT_PARAM4() As String
        Get
            Return mstrWEB_DAILY_REPORT_PARAM4
        End Get
        Set(ByVal Value As String)
            mstrWEB_DAILY_REPORT_PARAM4 = Value
        End Set
    End Property

#End Region

#Region " ADMIN REPORT PATH AND PARAMS "
    ''' <summary>
    ''' The admin report has three parameters, not four.
    ''' </summary>
    Private Shared mstrWEB_ADMIN_REPORT As String = " "
    ''' <summary>
    ''' A WEB_ADMIN_REPORT_PARAM4 key in config would be ignored, because SetValues only reads keys
    ''' that match a property.
    ''' </summary>
    Public Shared Property WEB_ADMIN_REPORT() As String
        Get
            Return mstrWEB_ADMIN_REPORT
        End Get
        Set(ByVal Value As String)
            mstrWEB_ADMIN_REPORT = Value
        End Set
    End Property

    Private Shared mstrWEB_ADMIN_REPORT_PARAM1 As String = " "
    Public Shared Property WEB_ADMIN_REPORT_PARAM1() As String
        Get
            Return mstrWEB_ADMIN_REPORT_PARAM1
        End Get
        Set(ByVal Value As String)
            mstrWEB_ADMIN_REPORT_PARAM1 = Value
        End Set
    End Property

    Private Shared mstrWEB_ADMIN_REPORT_PARAM2 As String = " "
    Public Shared Property WEB_ADMIN_REPORT_PARAM2() As String
        Get
            Return mstrWEB_ADMIN_REPORT_PARAM2
        End Get
        Set(ByVal Value As String)
            mstrWEB_ADMIN_REPORT_PARAM2 = Value
        End Set
    End Property

    Private Shared mstrWEB_ADMIN_REPORT_PARAM3 As String = " "
    Public Shared Property WEB_ADMIN_REPORT_PARAM3() As String
        Get
            Return mstrWEB_ADMIN_REPORT_PARAM3
        End Get
        Set(ByVal Value As String)
            mstrWEB_ADMIN_REPORT_PARAM3 = Value
        End Set
    End Property
#End Region
    
#Region " CLIENT REPORT PATH AND PARAMS " 
    ''' <summary>
    ''' The client report has three parameters, not four.
    ''' </summary>
    Private Shared mstrWEB_CLIENT_REPORT As String = " "
    ''' <summary>
    ''' Client and admin reports use separate keys. Nothing here shares values between the
    ''' WEB_CLIENT_REPORT and WEB_ADMIN_REPORT entries, even when their config values match.
    ''' </summary>
    Public Shared Property WEB_CLIENT_REPORT() As String
        Get
            Return mstrWEB_CLIENT_REPORT
        End Get
        Set(ByVal Value As String)
            mstrWEB_CLIENT_REPORT = Value
        End Set
    End Property


    Private Shared mstrWEB_CLIENT_REPORT_PARAM1 As String = " "
    Public Shared Property WEB_CLIENT_REPORT_PARAM1() As String
        Get
            Return mstrWEB_CLIENT_REPORT_PARAM1
        End Get
        Set(ByVal Value As String)
            mstrWEB_CLIENT_REPORT_PARAM1 = Value
        End Set
    End Property


    Private Shared mstrWEB_CLIENT_REPORT_PARAM2 As String = " "
    Public Shared Property WEB_CLIENT_REPORT_PARAM2() As String
        Get
            Return mstrWEB_CLIENT_REPORT_PARAM2
        End Get
        Set(ByVal Value As String)
            mstrWEB_CLIENT_REPORT_PARAM2 = Value
        End Set
    End Property


    Private Shared mstrWEB_CLIENT_REPORT_PARAM3 As String = " "
    Public Shared Property WEB_CLIENT_REPORT_PARAM3() As String
        Get
            Return mstrWEB_CLIENT_REPORT_PARAM3
        End Get
        Set(ByVal Value As String)
            mstrWEB_CLIENT_REPORT_PARAM3 = Value
        End Set
    End Property
#End Region

#Region " DP REPORT PATH AND PARAMS "
    ''' <summary>
    ''' The DP transfer report has four parameters.
    ''' </summary>
    Private Shared mstrWEB_DP_TRANSFER As String = " "
    ''' <summary>
    ''' Unlike the report paths above, this name has no _REPORT suffix. Its keys are therefore
    ''' WEB_DP_TRANSFER and WEB_DP_TRANSFER_PARAM1 to WEB_DP_TRANSFER_PARAM4.
    ''' </summary>
    Public Shared Property WEB_DP_TRANSFER() As String
        Get
            Return mstrWEB_DP_TRANSFER
        End Get
        Set(ByVal Value As String)
            mstrWEB_DP_TRANSFER = Value
        End Set
    End Property

    Private Shared mstrWEB_DP_TRANSFER_PARAM1 As String = " "
    Public Shared Property WEB_DP_TRANSFER_PARAM1() As String
        Get
            Return mstrWEB_DP_TRANSFER_PARAM1
        End Get
        Set(ByVal Value As String)
            mstrWEB_DP_TRANSFER_PARAM1 = Value
        End Set
    End Property

    Private Shared mstrWEB_DP_TRANSFER_PARAM2 As String = " "
    Public Shared Property WEB_DP_TRANSFER_PARAM2() As String
        Get
            Return mstrWEB_DP_TRANSFER_PARAM2
        End Get
        Set(ByVal Value As String)
            mstrWEB_DP_TRANSFER_PARAM2 = Value
        End Set
    End Property

    Private Shared mstrWEB_DP_TRANSFER_PARAM3 As String = " "
    Public Shared Property WEB_DP_TRANSFER_PARAM3() As String
        Get
            Return mstrWEB_DP_TRANSFER_PARAM3
        End Get
        Set(ByVal Value As String)
            mstrWEB_DP_TRANSFER_PARAM3 = Value
        End Set
    End Property

    Private Shared mstrWEB_DP_TRANSFER_PARAM4 As String = " "
    Public Shared Property WEB_DP_TRANSFER_PARAM4() As String
        Get
            Return mstrWEB_DP_TRANSFER_PARAM4
        End Get
        Set(ByVal Value As String)
            mstrWEB_DP_TRANSFER_PARAM4 = Value
        End Set
    End Property
#End Region

    ''' <summary>
    ''' The key is the property name WEB_ELRANIX_FUNDS, not the field name. This default is an empty
    ''' string rather than a single space.
    ''' </summary>
    Private Shared mstrWEB_ELRANIX_Fund As String = ""
    ''' <summary>
    ''' SetValues writes an empty string for an absent key. So the empty default here and the
    ''' single-space defaults elsewhere only lead to different values when loading stops before this
    ''' property is reached.
    ''' </summary>
    Public Shared Property WEB_ELRANIX_FUNDS() As String
        Get
            Return mstrWEB_ELRANIX_Fund
        End Get
        Set(ByVal Value As String)
            mstrWEB_ELRANIX_Fund = Value
        End Set
    End Property


    ''' <summary>
    ''' The key is the property name WEB_ELRANIX_STOCKS. This default is an empty string.
    ''' </summary>
    Private Shared mstrWEB_ELRANIX_Stock As String = ""
    Public Shared Property WEB_ELRANIX_STOCKS() As String
        Get
            Return mstrWEB_ELRANIX_Stock
        End Get
        Set(ByVal Value As String)
            mstrWEB_ELRANIX_Stock = Value
        End Set
    End Property


    ''' <summary>
    ''' Runs once, before the first use of any Constants member. Later config edits are only seen
    ''' after a restart, unless code assigns the properties directly.
    ''' </summary>
    Shared Sub New()
        ' SetValues runs inside the type initializer, and its outer Catch keeps exceptions from
        ' leaving this constructor. An exception escaping here would make every later use of
        ' Constants fail with a TypeInitializationException.
        SetValues()
    End Sub

    ''' <summary>
    ''' Loads every public property in one pass: for each, it reads the matching key as a String,
    ''' substitutes an empty string when the read fails, then assigns through the setter. Example:
    ''' with WEB_DAILY_REPORT present and WEB_PAYOUT_REPORT absent, the first becomes the configured
    ''' string, and the second becomes an empty string that replaces its single-space default.
    ''' </summary>
    Private Shared Function SetValues() As Integer

        ' The outer Try handles failures outside the per-key read, such as a setter rejecting its
        ' value, and stops the whole loop. Properties already set before the failure keep their
        ' new values.
        Try
            ' AppSettingsReader reads from the appSettings section of the application's config
            ' file. One instance serves all keys in the loop.
            Dim objReader As New AppSettingsReader()
            ' Reflection runs on this class itself, so the set of keys read is exactly the set of
            ' public properties declared in it.
            Dim myType As Type = GetType(Constants)
            ' GetProperties returns only public properties, so the private fields are reached only
            ' through their setters. Any new public shared String property is loaded
            ' automatically.
            Dim propInfos As PropertyInfo() = myType.GetProperties()
            Dim propInfo As System.Reflection.PropertyInfo
            Dim objValue As String
            ' The order of this loop decides which properties are already loaded when a setter
            ' throws. Every property after the throwing one keeps its initial default.
            For Each propInfo In propInfos
                ' The reset is needed because objValue lives outside the loop. Without it, if
                ' WEB_HISTORY_REPORT read as a value and WEB_PAYOUT_REPORT's key were missing, the
                ' payout property would silently receive the history value.
                objValue = Nothing
                ' The read asks for GetType(String), and Option Strict On requires the explicit
                ' CType from the Object that GetValue returns.
                Try
                    ' AppSettingsReader throws when the key is absent. The inner Catch keeps one
                    ' missing key from stopping the loop.
                    objValue = CType(objReader.GetValue(propInfo.Name.ToString, GetType(String)), String)
                Catch ex As Exception
                End Try
                ' A Nothing read is stored as an empty string.
                If objValue Is Nothing Then objValue = ""
                ' The target is Nothing because the properties are Shared. A property that is
                ' read-only or not a String makes this throw, which ends loading for every
                ' property after it.
                propInfo.SetValue(Nothing, objValue, Nothing)
            Next
        Catch ex As Exception
            ' Debug output appears only in builds with DEBUG defined; release builds report
            ' nothing here.
            Debug.WriteLine("Error while fetching Config data .")
        End Try

    End Function

End Class
