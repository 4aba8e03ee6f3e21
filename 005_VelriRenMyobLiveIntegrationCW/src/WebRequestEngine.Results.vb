Imports System.Xml
Imports log4net


Partial Public Class WebRequestEngine

#Region "Public Class Definitions"
    Partial Public Class _member

        ''' <summary>
        ''' Every scalar value here is kept as a String, including flags, amounts and dates. These
        ''' accessors neither parse nor validate, and any member never assigned stays Nothing.
        ''' </summary>
        Private _stsUserAdminUrl As String
        ''' <summary>
        ''' The token is kept as plain text like every other member here; the setter takes any
        ''' value, Nothing included, and nothing in this class clears it later.
        ''' </summary>
        Private _token As String
        ''' <summary>
        ''' This flag is text, not Boolean, so a reader must convert it. Boolean.Parse throws on
        ''' Nothing and on any text other than True or False (it ignores letter case and surrounding
        ''' white space).
        ''' </summary>
        Private _toastNotificationFlag As String
        ''' <summary>
        ''' Office, mobile and home each get their own email, phone and extension fields. The three
        ''' groups are independent, and no value is copied from one group into another.
        ''' </summary>
        Private _officeEmail As String
        Private _officePhone As String
        Private _officeExtension As String
        Private _mobileEmail As String
        Private _mobilePhone As String
        Private _mobileExtension As String
        ''' <summary>
        ''' The home values follow the same pattern as office and mobile; an extension is stored on
        ''' its own and is never joined to its phone number here.
        ''' </summary>
        Private _homeEmail As String
        Private _homePhone As String
        Private _homeExtension As String
        ''' <summary>
        ''' The default email and phone are separate fields. Setting office, mobile or home values
        ''' leaves them unchanged, so a caller that wants defaults must set them itself.
        ''' </summary>
        Private _defaultEmail As String
        Private _defaultPhone As String
        ''' <summary>
        ''' Names in Visual Basic ignore case, so several fields share a name with the nested type
        ''' they hold: _securityRole, _workRole, _workType, _calendar, _warehouse and _warehouseBin.
        ''' The WebRequestEngine. prefix on the type and Me. on the field keep each reference
        ''' pointing at the intended one. Keep both when editing these members.
        ''' </summary>
        Private _securityRole As WebRequestEngine._securityrole
        ''' <summary>
        ''' adminFlag has no link to securityRole in this class; changing one leaves the other as it
        ''' was.
        ''' </summary>
        Private _adminFlag As String
        ''' <summary>
        ''' The field name differs from its type name _structure, so unlike the role, calendar and
        ''' warehouse fields it cannot be confused with the type.
        ''' </summary>
        Private _structureLevel As WebRequestEngine._structure
        ''' <summary>
        ''' Security location and default location share the type _systemlocation but are separate
        ''' fields; assigning one never updates the other.
        ''' </summary>
        Private _securityLocation As WebRequestEngine._systemlocation
        Private _defaultLocation As WebRequestEngine._systemlocation
        Private _defaultDepartment As WebRequestEngine._systemdepartment
        ''' <summary>
        ''' Reports-to, time approver and expense approver all use _memberref, each in its own
        ''' field, so the three can hold different values or stay unset independently.
        ''' </summary>
        Private _reportsTo As WebRequestEngine._memberref
        ''' <summary>
        ''' The two restrict flags sit beside the default location and department, but nothing in
        ''' this class reads them. Setting a flag changes no other member.
        ''' </summary>
        Private _restrictLocationFlag As String
        Private _restrictDepartmentFlag As String
        Private _workRole As WebRequestEngine._workrole
        Private _workType As WebRequestEngine._worktype
        Private _timeApprover As WebRequestEngine._memberref
        Private _expenseApprover As WebRequestEngine._memberref
        ''' <summary>
        ''' Forecast, capacity, cost and rate are stored as text. A caller converting them must
        ''' handle Nothing and empty values: Decimal.Parse throws on Nothing and on "".
        ''' </summary>
        Private _billableForecast As String
        Private _dailyCapacity As String
        Private _hourlyCost As String
        Private _hourlyRate As String
        ''' <summary>
        ''' From here through _timeReminderEmailFlag every member is a flag held as text, stored
        ''' exactly as assigned, with no trimming and no change of case.
        ''' </summary>
        Private _includeInUtilizationReportingFlag As String
        Private _requireExpenseEntryFlag As String
        Private _requireTimeSheetEntryFlag As String
        Private _requireStartAndEndTimeOnTimeEntryFlag As String
        Private _allowInCellEntryOnTimeSheet As String
        Private _enterTimeAgainstCompanyFlag As String
        Private _allowExpensesEnteredAgainstCompaniesFlag As String
        Private _timeReminderEmailFlag As String
        ''' <summary>
        ''' Tolerance, minimum hours and the two dates are also text. The same Nothing and empty
        ''' checks apply before numeric or DateTime conversion.
        ''' </summary>
        Private _daysTolerance As String
        Private _minimumHours As String
        ''' <summary>
        ''' DateTime.Parse without a format provider uses the current culture, so the same date text
        ''' can convert to a different date, or fail, on a machine with other regional settings.
        ''' </summary>
        Private _timeSheetStartDate As String
        Private _hireDate As String
        ''' <summary>
        ''' Service, project and schedule each have their own default location and department
        ''' fields, declared with the same two types. The groups never share or copy values.
        ''' </summary>
        Private _serviceDefaultLocation As WebRequestEngine._systemlocation
        Private _serviceDefaultDepartment As WebRequestEngine._systemdepartment
        ''' <summary>
        ''' The service default board is declared as _board, while the project default board further
        ''' down is declared as _projectboard.
        ''' </summary>
        Private _serviceDefaultBoard As WebRequestEngine._board
        Private _restrictServiceDefaultLocationFlag As String
        Private _restrictServiceDefaultDepartmentFlag As String
        Private _projectDefaultLocation As WebRequestEngine._systemlocation
        Private _projectDefaultDepartment As WebRequestEngine._systemdepartment
        Private _projectDefaultBoard As WebRequestEngine._projectboard
        Private _restrictProjectDefaultLocationFlag As String
        Private _restrictProjectDefaultDepartmentFlag As String
        Private _scheduleDefaultLocation As WebRequestEngine._systemlocation
        Private _scheduleDefaultDepartment As WebRequestEngine._systemdepartment
        ''' <summary>
        ''' Schedule capacity is text, like daily capacity. The two are separate fields and neither
        ''' is derived from the other.
        ''' </summary>
        Private _scheduleCapacity As String
        ''' <summary>
        ''' serviceLocation and salesDefaultLocation use _servicelocation, not the _systemlocation
        ''' type used by the other location fields.
        ''' </summary>
        Private _serviceLocation As WebRequestEngine._servicelocation
        Private _restrictScheduleFlag As String
        Private _hideMemberInDispatchPortalFlag As String
        Private _calendar As WebRequestEngine._calendar
        Private _salesDefaultLocation As WebRequestEngine._servicelocation
        Private _restrictDefaultSalesTerritoryFlag As String
        Private _warehouse As WebRequestEngine._warehouse
        Private _warehouseBin As WebRequestEngine._warehousebin
        Private _restrictDefaultWarehouseFlag As String
        Private _restrictDefaultWarehouseBinFlag As String
        ''' <summary>
        ''' The members from here through _fromMemberRecId are plain text values with no nested
        ''' types, stored as given like the fields above.
        ''' </summary>
        Private _mapiName As String
        Private _calendarSyncIntegrationFlag As String
        Private _enableLdapAuthenticationFlag As String
        Private _ldapUserName As String
        Private _companyActivityTabFormat As String
        Private _invoiceTimeTabFormat As String
        Private _invoiceScreenDefaultTabFormat As String
        Private _invoicingDisplayOptions As String
        Private _agreementInvoicingDisplayOptions As String
        ''' <summary>
        ''' The remote package name, platform, user name, password and account are five separate
        ''' text fields, each set on its own. Nothing here checks that they are filled in together.
        ''' </summary>
        Private _remotePackage As String
        Private _remotePackagePlatform As String
        Private _remotePackageUserName As String
        ''' <summary>
        ''' The password is held as an ordinary String in memory and can be read through its getter
        ''' like any other member.
        ''' </summary>
        Private _remotePackagePassword As String
        Private _remotePackageAccount As String
        Private _authenticationServiceType As String
        ''' <summary>
        ''' This is text, not Boolean; compare or convert it the same way as the flag fields.
        ''' </summary>
        Private _timebasedOneTimePasswordActivated As String
        ''' <summary>
        ''' The three copy settings and _fromMemberRecId are independent text values. None of them
        ''' causes any copying inside this class.
        ''' </summary>
        Private _copyPodLayouts As String
        Private _copySharedDefaultViews As String
        Private _copyColumnLayoutsAndFilters As String
        ''' <summary>
        ''' The record ID is text, so it needs Integer.Parse or similar before numeric use, with the
        ''' same Nothing and empty-value checks as the amount fields.
        ''' </summary>
        Private _fromMemberRecId As String

        ''' <summary>
        ''' The URL is returned as stored. No Uri is built or checked, so malformed or relative text
        ''' passes through unchanged.
        ''' </summary>
        Public Property stsUserAdminUrl As String
            Get
                Return _stsUserAdminUrl
            End Get
            Set(ByVal value As String)
                _stsUserAdminUrl = value
            End Set
        End Property

        ''' <summary>
        ''' The getter returns the stored token exactly as set; nothing here masks or expires it.
        ''' </summary>
        Public Property token As String
            Get
                Return _token
            End Get
            Set(ByVal value As String)
                _token = value
            End Set
        End Property

        ''' <summary>
        ''' A Visual Basic test such as toastNotificationFlag = "" is True both for Nothing and for
        ''' an empty string, because VB string comparison treats Nothing as empty.
        ''' </summary>
        Public Property toastNotificationFlag As String
            Get
                Return _toastNotificationFlag
            End Get
            Set(ByVal value As String)
                _toastNotificationFlag = value
            End Set
        End Property

        ''' <summary>
        ''' No address format is checked, so any text, including an empty string, is accepted and
        ''' returned unchanged.
        ''' </summary>
        Public Property officeEmail As String
            Get
                Return _officeEmail
            End Get
            Set(ByVal value As String)
                _officeEmail = value
            End Set
        End Property

        Public Property officePhone As String
            Get
                Return _officePhone
            End Get
            Set(ByVal value As String)
                _officePhone = value
            End Set
        End Property

        Public Property officeExtension As String
            Get
                Return _officeExtension
            End Get
            Set(ByVal value As String)
                _officeExtension = value
            End Set
        End Property

        Public Property mobileEmail As String
            Get
                Return _mobileEmail
            End Get
            Set(ByVal value As String)
                _mobileEmail = value
            End Set
        End Property

        Public Property mobilePhone As String
            Get
                Return _mobilePhone
            End Get
            Set(ByVal value As String)
                _mobilePhone = value
            End Set
        End Property

        Public Property mobileExtension As String
            Get
                Return _mobileExtension
            End Get
            Set(ByVal value As String)
                _mobileExtension = value
            End Set
        End Property

        Public Property homeEmail As String
            Get
                Return _homeEmail
            End Get
            Set(ByVal value As String)
                _homeEmail = value
            End Set
        End Property

        Public Property homePhone As String
            Get
                Return _homePhone
            End Get
            Set(ByVal value As String)
                _homePhone = value
            End Set
        End Property

        Public Property homeExtension As String
            Get
                Return _homeExtension
            End Get
            Set(ByVal value As String)
                _homeExtension = value
            End Set
        End Property

        Public Property defaultEmail As String
            Get
                Return _defaultEmail
            End Get
            Set(ByVal value As String)
                _defaultEmail = value
            End Set
        End Property

        ''' <summary>
        ''' This returns only the default phone field. It does not fall back to the office, mobile
        ''' or home numbers when that field is empty.
        ''' </summary>
        Public Property defaultPhone As String
            Get
                Return _defaultPhone
            End Get
            Set(ByVal value As String)
                _defaultPhone = value
            End Set
        End Property

        ''' <summary>
        ''' Inside this class the bare name _securityRole resolves to the field, not to the outer
        ''' nested type, because members of the current class are searched before those of
        ''' containing types.
        ''' </summary>
        Public Property securityRole As WebRequestEngine._securityrole
            Get
                Return _securityRole
            End Get
            Set(ByVal value As WebRequestEngine._securityrole)
                _securityRole = value
            End Set
        End Property

        ''' <summary>
        ''' Callers deciding anything from adminFlag must compare or convert the text themselves;
        ''' this property does neither.
        ''' </summary>
        Public Property adminFlag As String
            Get
                Return _adminFlag
            End Get
            Set(ByVal value As String)
                _adminFlag = value
            End Set
        End Property

        ''' <summary>
        ''' The property, field and type names all differ here, so this getter has none of the name
        ''' clashes found in the role and warehouse members.
        ''' </summary>
        Public Property structureLevel As WebRequestEngine._structure
            Get
                Return _structureLevel
            End Get
            Set(ByVal value As WebRequestEngine._structure)
                _structureLevel = value
            End Set
        End Property

        Public Property securityLocation As WebRequestEngine._systemlocation
            Get
                Return _securityLocation
            End Get
            Set(ByVal value As WebRequestEngine._systemlocation)
                _securityLocation = value
            End Set
        End Property

        Public Property defaultLocation As WebRequestEngine._systemlocation
            Get
                Return _defaultLocation
            End Get
            Set(ByVal value As WebRequestEngine._systemlocation)
                _defaultLocation = value
            End Set
        End Property

        Public Property defaultDepartment As WebRequestEngine._systemdepartment
            Get
                Return _defaultDepartment
            End Get
            Set(ByVal value As WebRequestEngine._systemdepartment)
                _defaultDepartment = value
            End Set
        End Property

        ''' <summary>
        ''' The getter returns whatever was last assigned, or the default of _memberref if no value
        ''' was ever set.
        ''' </summary>
        Public Property reportsTo As WebRequestEngine._memberref
            Get
                Return _reportsTo
            End Get
            Set(ByVal value As WebRequestEngine._memberref)
                _reportsTo = value
            End Set
        End Property

        Public Property restrictLocationFlag As String
            Get
                Return _restrictLocationFlag
            End Get
            Set(ByVal value As String)
                _restrictLocationFlag = value
            End Set
        End Property

        Public Property restrictDepartmentFlag As String
            Get
                Return _restrictDepartmentFlag
            End Get
            Set(ByVal value As String)
                _restrictDepartmentFlag = value
            End Set
        End Property

        ''' <summary>
        ''' As with securityRole, the bare _workRole in this getter finds the field before the
        ''' nested type of the same name.
        ''' </summary>
        Public Property workRole As WebRequestEngine._workrole
            Get
                Return _workRole
            End Get
            Set(ByVal value As WebRequestEngine._workrole)
                _workRole = value
            End Set
        End Property

        Public Property workType As WebRequestEngine._worktype
            Get
                Return _workType
            End Get
            Set(ByVal value As WebRequestEngine._worktype)
                _workType = value
            End Set
        End Property

        Public Property timeApprover As WebRequestEngine._memberref
            Get
                Return _timeApprover
            End Get
            Set(ByVal value As WebRequestEngine._memberref)
                _timeApprover = value
            End Set
        End Property

        Public Property expenseApprover As WebRequestEngine._memberref
            Get
                Return _expenseApprover
            End Get
            Set(ByVal value As WebRequestEngine._memberref)
                _expenseApprover = value
            End Set
        End Property

        ''' <summary>
        ''' Conversion depends on culture: Decimal.Parse("12.5") gives 12.5 under the invariant
        ''' culture, but not under a culture that uses the comma as its decimal separator.
        ''' </summary>
        Public Property billableForecast As String
            Get
                Return _billableForecast
            End Get
            Set(ByVal value As String)
                _billableForecast = value
            End Set
        End Property

        Public Property dailyCapacity As String
            Get
                Return _dailyCapacity
            End Get
            Set(ByVal value As String)
                _dailyCapacity = value
            End Set
        End Property

        Public Property hourlyCost As String
            Get
                Return _hourlyCost
            End Get
            Set(ByVal value As String)
                _hourlyCost = value
            End Set
        End Property

        ''' <summary>
        ''' hourlyRate is kept apart from hourlyCost. This class computes no margin or other
        ''' relation between the two.
        ''' </summary>
        Public Property hourlyRate As String
            Get
                Return _hourlyRate
            End Get
            Set(ByVal value As String)
                _hourlyRate = value
            End Set
        End Property

        Public Property includeInUtilizationReportingFlag As String
            Get
                Return _includeInUtilizationReportingFlag
            End Get
            Set(ByVal value As String)
                _includeInUtilizationReportingFlag = value
            End Set
        End Property

        Public Property requireExpenseEntryFlag As String
            Get
                Return _requireExpenseEntryFlag
            End Get
            Set(ByVal value As String)
                _requireExpenseEntryFlag = value
            End Set
        End Property

        Public Property requireTimeSheetEntryFlag As String
            Get
                Return _requireTimeSheetEntryFlag
            End Get
            Set(ByVal value As String)
                _requireTimeSheetEntryFlag = value
            End Set
        End Property

        Public Property requireStartAndEndTimeOnTimeEntryFlag As String
            Get
                Return _requireStartAndEndTimeOnTimeEntryFlag
            End Get
            Set(ByVal value As String)
                _requireStartAndEndTimeOnTimeEntryFlag = value
            End Set
        End Property

        Public Property allowInCellEntryOnTimeSheet As String
            Get
                Return _allowInCellEntryOnTimeSheet
            End Get
            Set(ByVal value As String)
                _allowInCellEntryOnTimeSheet = value
            End Set
        End Property

        Public Property enterTimeAgainstCompanyFlag As String
            Get
                Return _enterTimeAgainstCompanyFlag
            End Get
            Set(ByVal value As String)
                _enterTimeAgainstCompanyFlag = value
            End Set
        End Property

        Public Property allowExpensesEnteredAgainstCompaniesFlag As String
            Get
                Return _allowExpensesEnteredAgainstCompaniesFlag
            End Get
            Set(ByVal value As String)
                _allowExpensesEnteredAgainstCompaniesFlag = value
            End Set
        End Property

        Public Property timeReminderEmailFlag As String
            Get
                Return _timeReminderEmailFlag
            End Get
            Set(ByVal value As String)
                _timeReminderEmailFlag = value
            End Set
        End Property

        ''' <summary>
        ''' Integer.Parse("3") gives 3, but Integer.Parse("3.5") throws FormatException. Text with a
        ''' fraction needs Decimal.Parse or Double.Parse instead.
        ''' </summary>
        Public Property daysTolerance As String
            Get
                Return _daysTolerance
            End Get
            Set(ByVal value As String)
                _daysTolerance = value
            End Set
        End Property

        Public Property minimumHours As String
            Get
                Return _minimumHours
            End Get
            Set(ByVal value As String)
                _minimumHours = value
            End Set
        End Property

        ''' <summary>
        ''' The date comes back as stored text. No DateTime is built here, so no time zone or
        ''' culture is applied until a caller converts it.
        ''' </summary>
        Public Property timeSheetStartDate As String
            Get
                Return _timeSheetStartDate
            End Get
            Set(ByVal value As String)
                _timeSheetStartDate = value
            End Set
        End Property

        Public Property hireDate As String
            Get
                Return _hireDate
            End Get
            Set(ByVal value As String)
                _hireDate = value
            End Set
        End Property

        Public Property serviceDefaultLocation As WebRequestEngine._systemlocation
            Get
                Return _serviceDefaultLocation
            End Get
            Set(ByVal value As WebRequestEngine._systemlocation)
                _serviceDefaultLocation = value
            End Set
        End Property

        Public Property serviceDefaultDepartment As WebRequestEngine._systemdepartment
            Get
                Return _serviceDefaultDepartment
            End Get
            Set(ByVal value As WebRequestEngine._systemdepartment)
                _serviceDefaultDepartment = value
            End Set
        End Property

        ''' <summary>
        ''' The service board is typed _board; it is unrelated to projectDefaultBoard, which has its
        ''' own field and type.
        ''' </summary>
        Public Property serviceDefaultBoard As WebRequestEngine._board
            Get
                Return _serviceDefaultBoard
            End Get
            Set(ByVal value As WebRequestEngine._board)
                _serviceDefaultBoard = value
            End Set
        End Property

        Public Property restrictServiceDefaultLocationFlag As String
            Get
                Return _restrictServiceDefaultLocationFlag
            End Get
            Set(ByVal value As String)
                _restrictServiceDefaultLocationFlag = value
            End Set
        End Property

        Public Property restrictServiceDefaultDepartmentFlag As String
            Get
                Return _restrictServiceDefaultDepartmentFlag
            End Get
            Set(ByVal value As String)
                _restrictServiceDefaultDepartmentFlag = value
            End Set
        End Property

        Public Property projectDefaultLocation As WebRequestEngine._systemlocation
            Get
                Return _projectDefaultLocation
            End Get
            Set(ByVal value As WebRequestEngine._systemlocation)
                _projectDefaultLocation = value
            End Set
        End Property

        Public Property projectDefaultDepartment As WebRequestEngine._systemdepartment
            Get
                Return _projectDefaultDepartment
            End Get
            Set(ByVal value As WebRequestEngine._systemdepartment)
                _projectDefaultDepartment = value
            End Set
        End Property

        ''' <summary>
        ''' The project board is typed _projectboard, a different declared type from
        ''' serviceDefaultBoard.
        ''' </summary>
        Public Property projectDefaultBoard As WebRequestEngine._projectboard
            Get
                Return _projectDefaultBoard
            End Get
            Set(ByVal value As WebRequestEngine._projectboard)
                _projectDefaultBoard = value
            End Set
        End Property

        Public Property restrictProjectDefaultLocationFlag As String
            Get
                Return _restrictProjectDefaultLocationFlag
            End Get
            Set(ByVal value As String)
                _restrictProjectDefaultLocationFlag = value
            End Set
        End Property

        Public Property restrictProjectDefaultDepartmentFlag As String
            Get
                Return _restrictProjectDefaultDepartmentFlag
            End Get
            Set(ByVal value As String)
                _restrictProjectDefaultDepartmentFlag = value
            End Set
        End Property

        Public Property scheduleDefaultLocation As WebRequestEngine._systemlocation
            Get
                Return _scheduleDefaultLocation
            End Get
            Set(ByVal value As WebRequestEngine._systemlocation)
                _scheduleDefaultLocation = value
            End Set
        End Property

        Public Property scheduleDefaultDepartment As WebRequestEngine._systemdepartment
            Get
                Return _scheduleDefaultDepartment
            End Get
            Set(ByVal value As WebRequestEngine._systemdepartment)
                _scheduleDefaultDepartment = value
            End Set
        End Property

        ''' <summary>
        ''' scheduleCapacity is text; see the Nothing and empty-value checks noted for the amount
        ''' fields before converting it.
        ''' </summary>
        Public Property scheduleCapacity As String
            Get
                Return _scheduleCapacity
            End Get
            Set(ByVal value As String)
                _scheduleCapacity = value
            End Set
        End Property

        ''' <summary>
        ''' This and salesDefaultLocation share the _servicelocation type but are separate fields
        ''' with no link between them.
        ''' </summary>
        Public Property serviceLocation As WebRequestEngine._servicelocation
            Get
                Return _serviceLocation
            End Get
            Set(ByVal value As WebRequestEngine._servicelocation)
                _serviceLocation = value
            End Set
        End Property

        Public Property restrictScheduleFlag As String
            Get
                Return _restrictScheduleFlag
            End Get
            Set(ByVal value As String)
                _restrictScheduleFlag = value
            End Set
        End Property

        Public Property hideMemberInDispatchPortalFlag As String
            Get
                Return _hideMemberInDispatchPortalFlag
            End Get
            Set(ByVal value As String)
                _hideMemberInDispatchPortalFlag = value
            End Set
        End Property

        Public Property calendar As WebRequestEngine._calendar
            Get
                ' Me. names the field and not the nested type of the same name.
                Return Me._calendar
            End Get
            Set(ByVal value As WebRequestEngine._calendar)
                Me._calendar = value
            End Set
        End Property

        Public Property salesDefaultLocation As WebRequestEngine._servicelocation
            Get
                Return _salesDefaultLocation
            End Get
            Set(ByVal value As WebRequestEngine._servicelocation)
                _salesDefaultLocation = value
            End Set
        End Property

        Public Property restrictDefaultSalesTerritoryFlag As String
            Get
                Return _restrictDefaultSalesTerritoryFlag
            End Get
            Set(ByVal value As String)
                _restrictDefaultSalesTerritoryFlag = value
            End Set
        End Property

        Public Property warehouse As WebRequestEngine._warehouse
            Get
                ' Me. names the field and not the nested type of the same name.
                Return Me._warehouse
            End Get
            Set(ByVal value As WebRequestEngine._warehouse)
                Me._warehouse = value
            End Set
        End Property

        Public Property warehouseBin As WebRequestEngine._warehousebin
            Get
                ' Unlike the calendar and warehouse getters, this one uses the bare name. It still
                ' reaches the field because class members are looked up before the containing
                ' type's nested types.
                Return _warehouseBin
            End Get
            Set(ByVal value As WebRequestEngine._warehousebin)
                _warehouseBin = value
            End Set
        End Property

        Public Property restrictDefaultWarehouseFlag As String
            Get
                Return _restrictDefaultWarehouseFlag
            End Get
            Set(ByVal value As String)
                _restrictDefaultWarehouseFlag = value
            End Set
        End Property

        Public Property restrictDefaultWarehouseBinFlag As String
            Get
                Return _restrictDefaultWarehouseBinFlag
            End Get
            Set(ByVal value As String)
                _restrictDefaultWarehouseBinFlag = value
            End Set
        End Property

        Public Property mapiName As String
            Get
                Return _mapiName
            End Get
            Set(ByVal value As String)
                _mapiName = value
            End Set
        End Property

        Public Property calendarSyncIntegrationFlag As String
            Get
                Return _calendarSyncIntegrationFlag
            End Get
            Set(ByVal value As String)
                _calendarSyncIntegrationFlag = value
            End Set
        End Property

        ''' <summary>
        ''' The LDAP flag and ldapUserName are independent fields; setting the flag does not require
        ''' or fill in a user name here.
        ''' </summary>
        Public Property enableLdapAuthenticationFlag As String
            Get
                Return _enableLdapAuthenticationFlag
            End Get
            Set(ByVal value As String)
                _enableLdapAuthenticationFlag = value
            End Set
        End Property

        Public Property ldapUserName As String
            Get
                Return _ldapUserName
            End Get
            Set(ByVal value As String)
                _ldapUserName = value
            End Set
        End Property

        Public Property companyActivityTabFormat As String
            Get
                Return _companyActivityTabFormat
            End Get
            Set(ByVal value As String)
                _companyActivityTabFormat = value
            End Set
        End Property

        Public Property invoiceTimeTabFormat As String
            Get
                Return _invoiceTimeTabFormat
            End Get
            Set(ByVal value As String)
                _invoiceTimeTabFormat = value
            End Set
        End Property

        Public Property invoiceScreenDefaultTabFormat As String
            Get
                Return _invoiceScreenDefaultTabFormat
            End Get
            Set(ByVal value As String)
                _invoiceScreenDefaultTabFormat = value
            End Set
        End Property

        ''' <summary>
        ''' The display option values are opaque text to this class; it neither splits nor checks
        ''' them.
        ''' </summary>
        Public Property invoicingDisplayOptions As String
            Get
                Return _invoicingDisplayOptions
            End Get
            Set(ByVal value As String)
                _invoicingDisplayOptions = value
            End Set
        End Property

        Public Property agreementInvoicingDisplayOptions As String
            Get
                Return _agreementInvoicingDisplayOptions
            End Get
            Set(ByVal value As String)
                _agreementInvoicingDisplayOptions = value
            End Set
        End Property

        Public Property remotePackage As String
            Get
                Return _remotePackage
            End Get
            Set(ByVal value As String)
                _remotePackage = value
            End Set
        End Property

        Public Property remotePackagePlatform As String
            Get
                Return _remotePackagePlatform
            End Get
            Set(ByVal value As String)
                _remotePackagePlatform = value
            End Set
        End Property

        Public Property remotePackageUserName As String
            Get
                Return _remotePackageUserName
            End Get
            Set(ByVal value As String)
                _remotePackageUserName = value
            End Set
        End Property

        ''' <summary>
        ''' The getter returns the password as plain text to any code holding this object.
        ''' </summary>
        Public Property remotePackagePassword As String
            Get
                Return _remotePackagePassword
            End Get
            Set(ByVal value As String)
                _remotePackagePassword = value
            End Set
        End Property

        Public Property remotePackageAccount As String
            Get
                Return _remotePackageAccount
            End Get
            Set(ByVal value As String)
                _remotePackageAccount = value
            End Set
        End Property

        Public Property authenticationServiceType As String
            Get
                Return _authenticationServiceType
            End Get
            Set(ByVal value As String)
                _authenticationServiceType = value
            End Set
        End Property

        Public Property timebasedOneTimePasswordActivated As String
            Get
                Return _timebasedOneTimePasswordActivated
            End Get
            Set(ByVal value As String)
                _timebasedOneTimePasswordActivated = value
            End Set
        End Property

        Public Property copyPodLayouts As String
            Get
                Return _copyPodLayouts
            End Get
            Set(ByVal value As String)
                _copyPodLayouts = value
            End Set
        End Property

        Public Property copySharedDefaultViews As String
            Get
                Return _copySharedDefaultViews
            End Get
            Set(ByVal value As String)
                _copySharedDefaultViews = value
            End Set
        End Property

        Public Property copyColumnLayoutsAndFilters As String
            Get
                Return _copyColumnLayoutsAndFilters
            End Get
            Set(ByVal value As String)
                _copyColumnLayoutsAndFilters = value
            End Set
        End Property

        ''' <summary>
        ''' The source member ID is text and is not checked against any member; it is simply stored
        ''' and returned.
        ''' </summary>
        Public Property fromMemberRecId As String
            Get
                Return _fromMemberRecId
            End Get
            Set(ByVal value As String)
                _fromMemberRecId = value
            End Set
        End Property

    End Class
#End Region

End Class
''' <summary>
''' Result of a batch request, carrying the Batch assembled from the export datasets.
''' </summary>
Public Class BatchWebRequestResult
    Inherits WebRequestResultBase

    ''' <summary>
    ''' Assigned once in the five-argument constructor and exposed through a read-only property, so
    ''' code outside the class cannot replace the Batch object afterwards.
    ''' </summary>
    Private _batch As Batch
    ''' <summary>
    ''' Only the five-argument constructor sets this, so it is Nothing on any instance built
    ''' otherwise. Check it before use.
    ''' </summary>
    Public ReadOnly Property Batch As Batch
        Get
            Return _batch
        End Get
    End Property

    Public Sub New(ByVal oXmlDoc As XmlDocument, ByVal oErrorMessage As String)
    End Sub

    ''' <summary>
    ''' This constructor passes only the document to a base constructor. JsonDoc, ErrorMessage,
    ''' ClientToken and Exception start as Nothing, and IsError
    ''' reads False until ErrorMessage is assigned.
    ''' </summary>
    Public Sub New(ByVal oXmlDoc As XmlDocument, ByVal oInvoiceDataset As PSAInvoice, ByVal oExpenseDataset As PSAExpense, ByVal oInventoryDataset As PSAInventory, ByVal oGLExportInfo As GLExportInfo)
        ' The base class has only one two-parameter constructor, so the bare Nothing resolves
        ' without a cast. That overload then forwards to the four-parameter constructor.
        MyBase.New(oXmlDoc, Nothing)

        ' A new Batch is created for each result, so results never share one Batch instance.
        _batch = New Batch()
        ' The parameters arrive as invoice, expense, inventory and GL info but are assigned in
        ' another order. Each goes to its own named property, so when adding a dataset, match
        ' parameter to property by name, not by position.
        _batch.GLExportInfo = oGLExportInfo
        _batch.InvoiceDataset = oInvoiceDataset
        _batch.InventoryDataset = oInventoryDataset
        _batch.ExpenseDataset = oExpenseDataset

    End Sub

End Class
''' <summary>
''' Outcome of one web request. A response body arrives in XmlDoc or in JsonDoc depending on the
''' constructor used; no constructor fills both. WarningMessage, ProcessedBatchIDs and LogMessage
''' are never set at construction and must be assigned afterwards.
''' </summary>
Public Class WebRequestResultBase
    Implements IWebRequestResult

    ''' <summary>
    ''' Only the XmlDocument constructors write a document here; the String-first constructor sets
    ''' this field to Nothing explicitly.
    ''' </summary>
    Private _XmlDoc As XmlDocument
    Private _ErrorMessage As String
    Private _WarningMessage As String
    Private _ProcessedBatchIDs As String
    Private _LogMessage As String
    ''' <summary>
    ''' The JSON body is raw text and is not parsed here; callers parse it themselves.
    ''' </summary>
    Private _jsonDoc As String
    Private _ClientToken As ClientToken
    ''' <summary>
    ''' Only the XmlDocument constructors that take an Exception parameter can store a non-Nothing
    ''' value here. JSON results never carry one.
    ''' </summary>
    Private _Exception As Exception

    ''' <summary>
    ''' Leaves every member Nothing, so IsError is False.
    ''' </summary>
    Public Sub New()

    End Sub

    ''' <summary>
    ''' For example, New(doc, "Timeout") forwards to the four-argument constructor, giving XmlDoc =
    ''' doc and ErrorMessage = "Timeout", so IsError is True, while Exception and ClientToken stay
    ''' Nothing.
    ''' </summary>
    Public Sub New(ByVal oXmlDoc As XmlDocument, ByVal oErrorMessage As String)
        ' The casts pick the four-argument overload explicitly; Nothing is passed for the
        ' exception and the token.
        Me.New(oXmlDoc, oErrorMessage, CType(Nothing, Exception), CType(Nothing, ClientToken))
    End Sub

    ''' <summary>
    ''' A caller passing a bare Nothing as the third argument cannot choose between this overload
    ''' and the Exception one. The call is ambiguous and needs a CType like those used here.
    ''' </summary>
    Public Sub New(ByVal oXmlDoc As XmlDocument, ByVal oErrorMessage As String, ByVal oClientToken As ClientToken)
        ' This forwards the token and supplies a typed Nothing for the exception, so the chain
        ' still ends in the four-argument body.
        Me.New(oXmlDoc, oErrorMessage, CType(Nothing, Exception), oClientToken)
    End Sub

    ''' <summary>
    ''' This is the only constructor that sets JsonDoc, and it always leaves XmlDoc and Exception as
    ''' Nothing. The String type of the first argument selects it. A bare Nothing first argument
    ''' matches both this and the XmlDocument overload, so it needs a cast.
    ''' </summary>
    Public Sub New(ByVal oJsonDoc As String, ByVal oErrorMessage As String, ByVal oClientToken As ClientToken)
        ' XmlDoc and Exception are assigned Nothing explicitly, so a JSON result has no XML body
        ' and no exception, whatever its error message.
        _XmlDoc = Nothing
        _jsonDoc = oJsonDoc
        _ErrorMessage = oErrorMessage
        _ClientToken = oClientToken
        _Exception = Nothing
    End Sub

    ''' <summary>
    ''' This forwards with a typed Nothing token. For example, New(doc, "Failed", ex) gives IsError
    ''' True with Exception = ex.
    ''' </summary>
    Public Sub New(ByVal oXmlDoc As XmlDocument, ByVal oErrorMessage As String, ByVal oException As Exception)
        Me.New(oXmlDoc, oErrorMessage, oException, CType(Nothing, ClientToken))
    End Sub

    ''' <summary>
    ''' All XmlDocument overloads end here, so state set at construction for XML results belongs in
    ''' this body. JsonDoc is left Nothing.
    ''' </summary>
    Public Sub New(ByVal oXmlDoc As XmlDocument, ByVal oErrorMessage As String, ByVal oException As Exception, ByVal oClientToken As ClientToken)
        ' Each argument is stored as passed, with no checks. A Nothing document is accepted and
        ' later read back as Nothing from XmlDoc.
        _XmlDoc = oXmlDoc
        _ErrorMessage = oErrorMessage
        _ClientToken = oClientToken
        _Exception = oException
    End Sub

    ''' <summary>
    ''' Read-only, so the field cannot be pointed at another document after construction. The
    ''' XmlDocument returned is the instance the constructor received, so a caller's changes to it
    ''' are visible through this property.
    ''' </summary>
    Public ReadOnly Property XmlDoc As XmlDocument Implements IWebRequestResult.XmlDoc
        Get
            Return _XmlDoc
        End Get
    End Property

    ''' <summary>
    ''' Being settable, ErrorMessage can turn IsError on or off after construction.
    ''' </summary>
    Public Property ErrorMessage As String Implements IWebRequestResult.ErrorMessage
        Get
            Return _ErrorMessage
        End Get
        Set(ByVal value As String)
            _ErrorMessage = value
        End Set
    End Property

    ''' <summary>
    ''' Warnings do not affect IsError, which looks only at ErrorMessage. A result can carry a
    ''' warning and still report no error.
    ''' </summary>
    Public Property WarningMessage As String Implements IWebRequestResult.WarningMessage
        Get
            Return _WarningMessage
        End Get
        Set(ByVal value As String)
            _WarningMessage = value
        End Set
    End Property

    ''' <summary>
    ''' ProcessedBatchIDs is a single string, not a list. Any separator format is set by whoever
    ''' assigns it, not by this class.
    ''' </summary>
    Public Property ProcessedBatchIDs As String Implements IWebRequestResult.ProcessedBatchIDs
        Get
            Return _ProcessedBatchIDs
        End Get
        Set(ByVal value As String)
            _ProcessedBatchIDs = value
        End Set
    End Property

    ''' <summary>
    ''' LogMessage is independent of ErrorMessage and WarningMessage; none of the three is built
    ''' from the others.
    ''' </summary>
    Public Property LogMessage As String Implements IWebRequestResult.LogMessage
        Get
            Return _LogMessage
        End Get
        Set(ByVal value As String)
            _LogMessage = value
        End Set
    End Property

    ''' <summary>
    ''' This returns Nothing for any result built through an XmlDocument constructor or the
    ''' parameterless one.
    ''' </summary>
    Public ReadOnly Property JsonDoc As String Implements IWebRequestResult.JsonDoc
        Get
            Return _jsonDoc
        End Get
    End Property

    Public ReadOnly Property IsError As Boolean Implements IWebRequestResult.IsError
        Get
            ' Visual Basic string comparison treats Nothing as equal to String.Empty, so both
            ' Nothing and "" mean no error. Any other text counts as an error, even a single
            ' space.
            Return _ErrorMessage <> String.Empty
        End Get
    End Property

    ''' <summary>
    ''' Set only at construction and read-only afterwards, so a token cannot be attached to an
    ''' existing result.
    ''' </summary>
    Public ReadOnly Property ClientToken As ClientToken Implements IWebRequestResult.ClientToken
        Get
            Return _ClientToken
        End Get
    End Property

    ''' <summary>
    ''' The exception is held as passed and no message is taken from it. For example, New(doc,
    ''' Nothing, ex) reads IsError False even though Exception holds ex.
    ''' </summary>
    Public ReadOnly Property Exception As Exception Implements IWebRequestResult.Exception
        Get
            Return _Exception
        End Get
    End Property

End Class
''' <summary>
''' Connection settings for one target. Only Password and PtPass can change after construction;
''' every other value is fixed by the constructor.
''' </summary>
Public Class WebRequestSettings

    ''' <summary>
    ''' The only constructor assigns all eight fields, so these String.Empty defaults never survive.
    ''' A Nothing argument leaves that member Nothing.
    ''' </summary>
    Private _Username As String = String.Empty
    Private _Password As String = String.Empty
    Private _apiversion As String = String.Empty
    Private _publicapikey As String = String.Empty
    Private _privateapikey As String = String.Empty
    Private _ServerURL As String = String.Empty
    Private _CompanyName As String = String.Empty
    Private _PtPass As String = String.Empty

    ''' <summary>
    ''' All eight parameters are Strings, so the compiler cannot catch a swapped argument. Pass them
    ''' in this exact order: Username, Password, ServerURL, CompanyName, PtPass, PublicAPIKey,
    ''' PrivateAPIKey, APIVersion. None of them is checked here.
    ''' </summary>
    Public Sub New(ByVal Username As String, ByVal Password As String, ByVal ServerURL As String, ByVal CompanyName As String, ByVal PtPass As String, ByVal PublicAPIKey As String, ByVal PrivateAPIKey As String, ByVal APIVersion As String)
        ' Each field takes the argument of the matching name, even though the assignment order
        ' differs from the field order. Passing the server address second would store it as the
        ' password without any error.
        _Username = Username
        _Password = Password
        _ServerURL = ServerURL
        _CompanyName = CompanyName
        _PtPass = PtPass
        _publicapikey = PublicAPIKey
        _privateapikey = PrivateAPIKey
        _apiversion = APIVersion
    End Sub

    ''' <summary>
    ''' Username is read-only, so changing the user needs a new settings object, while the password
    ''' can be replaced on the existing one.
    ''' </summary>
    Public ReadOnly Property Username As String
        Get
            Return _Username
        End Get
    End Property

    ''' <summary>
    ''' Settable, unlike Username, so a stored password can be replaced without rebuilding the
    ''' settings.
    ''' </summary>
    Public Property Password As String
        Get
            Return _Password
        End Get
        Set(ByVal value As String)
            _Password = value
        End Set
    End Property

    ''' <summary>
    ''' APIVersion and the two key properties are read-only; changing any of them requires
    ''' constructing a new instance.
    ''' </summary>
    Public ReadOnly Property APIVersion As String
        Get
            Return _apiversion
        End Get
    End Property

    Public ReadOnly Property PublicAPIKey As String
        Get
            Return _publicapikey
        End Get
    End Property

    ''' <summary>
    ''' The private key is returned as plain text to any holder of this object.
    ''' </summary>
    Public ReadOnly Property PrivateAPIKey As String
        Get
            Return _privateapikey
        End Get
    End Property

    ''' <summary>
    ''' The URL is returned exactly as passed: no trailing slash is added or removed, and no format
    ''' check is made.
    ''' </summary>
    Public ReadOnly Property ServerURL As String
        Get
            Return _ServerURL
        End Get
    End Property

    ''' <summary>
    ''' The company name is returned as passed, with no trimming or case change.
    ''' </summary>
    Public ReadOnly Property CompanyName As String
        Get
            Return _CompanyName
        End Get
    End Property

    ''' <summary>
    ''' Settable, like Password; the other values stay as constructed.
    ''' </summary>
    Public Property PtPass As String
        Get
            Return _PtPass
        End Get
        Set(ByVal value As String)
            _PtPass = value
        End Set
    End Property

End Class

Namespace XmlHelper
''' <summary>
''' IsValid starts False and Message starts Nothing until a caller assigns them.
''' </summary>
Public Class ApiValidationResult

    ''' <summary>
    ''' The empty constructor leaves both auto-properties at their defaults; callers fill them
    ''' through setters or an object initializer.
    ''' </summary>
    Public Sub New()

    End Sub

    ''' <summary>
    ''' This is an auto-implemented Boolean, so it defaults to False and a result that is never
    ''' marked valid reads as invalid.
    ''' </summary>
    Public Property IsValid As Boolean

    ''' <summary>
    ''' Message is free text and stays Nothing unless set, even when IsValid is False, so check it
    ''' before use.
    ''' </summary>
    Public Property Message As String

End Class
End Namespace
