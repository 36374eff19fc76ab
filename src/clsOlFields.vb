' Keeps an ordered catalogue of contact fields, each with an internal field name, English and
' German display names and a type tag, and gives each one an ActIndex that links it to a position
' in a clsActFields collection. Init fills the catalogue. SetDefaultActLookLinks, LoadFromFile and
' LoadFromDataSet then set the links by matching field names or display names. SaveToFile,
' SaveToDataSet and UpdateDataSet write the links back out as ActLookLink XML elements or as grid
' rows. Each lookup turns a name into a list position, and the indexer answers a missing position
' (-1) with a fresh blank field, so a name that is not found sends the following write to a
' discarded object instead of raising an error. With an empty catalogue no loader finds anything
' to link, and an ActIndex is only meaningful for the clsActFields whose order it was taken from.
Imports System.Xml

Public Class clsOlFields
    ''' <summary>
    ''' Holds clsOlField objects in catalogue order. It is public, so code that adds to it directly
    ''' skips the duplicate check done in Add.
    ''' </summary>
    Public col As ArrayList
    '
    Public Sub New()
        MyBase.New()
        ' The list starts empty. Init must be called to fill it before any lookup or loader can
        ' find a field.
        Me.col = New ArrayList
    End Sub
    ''' <summary>
    ''' Builds the fixed catalogue. The order of these calls sets the order of the XML elements and
    ''' of the grid rows written later. Each entry goes through Add, so a second call to Init adds
    ''' nothing: every field name is already present and Add returns -1.
    ''' </summary>
    Public Sub Init()
        ' Arguments are the internal field name, the English display name, the German display name
        ' and a type tag. Most entries use T_String, the two date fields use T_Date, and a few
        ' flags use T_Boolean.
        Me.Add(New clsOlField(AppStr.Ol.Cls.Account, AppStr.Ol.Display_en.Account, AppStr.Ol.Display_de.Account, AppStr.Typ.T_String))
        Me.Add(New clsOlField(AppStr.Ol.Cls.Anniversary, AppStr.Ol.Display_en.Anniversary, AppStr.Ol.Display_de.Anniversary, AppStr.Typ.T_Date))
        Me.Add(New clsOlField(AppStr.Ol.Cls.AssistantName, AppStr.Ol.Display_en.AssistantName, AppStr.Ol.Display_de.AssistantName, AppStr.Typ.T_String))
        Me.Add(New clsOlField(AppStr.Ol.Cls.AssistantTelephoneNumber, AppStr.Ol.Display_en.AssistantTelephoneNumber, AppStr.Ol.Display_de.AssistantTelephoneNumber, AppStr.Typ.T_String))
        Me.Add(New clsOlField(AppStr.Ol.Cls.BillingInformation, AppStr.Ol.Display_en.BillingInformation, AppStr.Ol.Display_de.BillingInformation, AppStr.Typ.T_String))
        Me.Add(New clsOlField(AppStr.Ol.Cls.Birthday, AppStr.Ol.Display_en.Birthday, AppStr.Ol.Display_de.Birthday, AppStr.Typ.T_Date))
        Me.Add(New clsOlField(AppStr.Ol.Cls.Body, AppStr.Ol.Display_en.Body, AppStr.Ol.Display_de.Body, AppStr.Typ.T_String))
        Me.Add(New clsOlField(AppStr.Ol.Cls.Business2TelephoneNumber, AppStr.Ol.Display_en.Business2TelephoneNumber, AppStr.Ol.Display_de.Business2TelephoneNumber, AppStr.Typ.T_String))
        Me.Add(New clsOlField(AppStr.Ol.Cls.BusinessAddress, AppStr.Ol.Display_en.BusinessAddress, AppStr.Ol.Display_de.BusinessAddress, AppStr.Typ.T_String))
        Me.Add(New clsOlField(AppStr.Ol.Cls.BusinessAddressCity, AppStr.Ol.Display_en.BusinessAddressCity, AppStr.Ol.Display_de.BusinessAddressCity, AppStr.Typ.T_String))
        Me.Add(New clsOlField(AppStr.Ol.Cls.BusinessAddressCountry, AppStr.Ol.Display_en.BusinessAddressCountry, AppStr.Ol.Display_de.BusinessAddressCountry, AppStr.Typ.T_String))
        Me.Add(New clsOlField(AppStr.Ol.Cls.BusinessAddressPostalCode, AppStr.Ol.Display_en.BusinessAddressPostalCode, AppStr.Ol.Display_de.BusinessAddressPostalCode, AppStr.Typ.T_String))
        Me.Add(New clsOlField(AppStr.Ol.Cls.BusinessAddressPostOfficeBox, AppStr.Ol.Display_en.BusinessAddressPostOfficeBox, AppStr.Ol.Display_de.BusinessAddressPostOfficeBox, AppStr.Typ.T_String))
        Me.Add(New clsOlField(AppStr.Ol.Cls.BusinessAddressState, AppStr.Ol.Display_en.BusinessAddressState, AppStr.Ol.Display_de.BusinessAddressState, AppStr.Typ.T_String))
        Me.Add(New clsOlField(AppStr.Ol.Cls.BusinessAddressStreet, AppStr.Ol.Display_en.BusinessAddressStreet, AppStr.Ol.Display_de.BusinessAddressStreet, AppStr.Typ.T_String))
        Me.Add(New clsOlField(AppStr.Ol.Cls.BusinessFaxNumber, AppStr.Ol.Display_en.BusinessFaxNumber, AppStr.Ol.Display_de.BusinessFaxNumber, AppStr.Typ.T_String))
        Me.Add(New clsOlField(AppStr.Ol.Cls.BusinessHomePage, AppStr.Ol.Display_en.BusinessHomePage, AppStr.Ol.Display_de.BusinessHomePage, AppStr.Typ.T_String))
        Me.Add(New clsOlField(AppStr.Ol.Cls.BusinessTelephoneNumber, AppStr.Ol.Display_en.BusinessTelephoneNumber, AppStr.Ol.Display_de.BusinessTelephoneNumber, AppStr.Typ.T_String))
        Me.Add(New clsOlField(AppStr.Ol.Cls.CallbackTelephoneNumber, AppStr.Ol.Display_en.CallbackTelephoneNumber, AppStr.Ol.Display_de.CallbackTelephoneNumber, AppStr.Typ.T_String))
        Me.Add(New clsOlField(AppStr.Ol.Cls.CarTelephoneNumber, AppStr.Ol.Display_en.CarTelephoneNumber, AppStr.Ol.Display_de.CarTelephoneNumber, AppStr.Typ.T_String))
        Me.Add(New clsOlField(AppStr.Ol.Cls.Categories, AppStr.Ol.Display_en.Categories, AppStr.Ol.Display_de.Categories, AppStr.Typ.T_String))
        Me.Add(New clsOlField(AppStr.Ol.Cls.Children, AppStr.Ol.Display_en.Children, AppStr.Ol.Display_de.Children, AppStr.Typ.T_String))
        Me.Add(New clsOlField(AppStr.Ol.Cls.CompanyMainTelephoneNumber, AppStr.Ol.Display_en.CompanyMainTelephoneNumber, AppStr.Ol.Display_de.CompanyMainTelephoneNumber, AppStr.Typ.T_String))
        Me.Add(New clsOlField(AppStr.Ol.Cls.CompanyName, AppStr.Ol.Display_en.CompanyName, AppStr.Ol.Display_de.CompanyName, AppStr.Typ.T_String))
        Me.Add(New clsOlField(AppStr.Ol.Cls.ComputerNetworkName, AppStr.Ol.Display_en.ComputerNetworkName, AppStr.Ol.Display_de.ComputerNetworkName, AppStr.Typ.T_String))
        Me.Add(New clsOlField(AppStr.Ol.Cls.CustomerID, AppStr.Ol.Display_en.CustomerID, AppStr.Ol.Display_de.CustomerID, AppStr.Typ.T_String))
        Me.Add(New clsOlField(AppStr.Ol.Cls.Department, AppStr.Ol.Display_en.Department, AppStr.Ol.Display_de.Department, AppStr.Typ.T_String))
        Me.Add(New clsOlField(AppStr.Ol.Cls.Email1Address, AppStr.Ol.Display_en.Email1Address, AppStr.Ol.Display_de.Email1Address, AppStr.Typ.T_String))
        Me.Add(New clsOlField(AppStr.Ol.Cls.Email2Address, AppStr.Ol.Display_en.Email2Address, AppStr.Ol.Display_de.Email2Address, AppStr.Typ.T_String))
        Me.Add(New clsOlField(AppStr.Ol.Cls.Email3Address, AppStr.Ol.Display_en.Email3Address, AppStr.Ol.Display_de.Email3Address, AppStr.Typ.T_String))
        Me.Add(New clsOlField(AppStr.Ol.Cls.FirstName, AppStr.Ol.Display_en.FirstName, AppStr.Ol.Display_de.FirstName, AppStr.Typ.T_String))
        Me.Add(New clsOlField(AppStr.Ol.Cls.FTPSite, AppStr.Ol.Display_en.FTPSite, AppStr.Ol.Display_de.FTPSite, AppStr.Typ.T_String))
        Me.Add(New clsOlField(AppStr.Ol.Cls.FullName, AppStr.Ol.Display_en.FullName, AppStr.Ol.Display_de.FullName, AppStr.Typ.T_String))
        ' Gender is the only entry whose type tag is OlGender rather than one of the T_ string,
        ' date or boolean tags.
        Me.Add(New clsOlField(AppStr.Ol.Cls.Gender, AppStr.Ol.Display_en.Gender, AppStr.Ol.Display_de.Gender, AppStr.Typ.OlGender))
        Me.Add(New clsOlField(AppStr.Ol.Cls.GovernmentIDNumber, AppStr.Ol.Display_en.GovernmentIDNumber, AppStr.Ol.Display_de.GovernmentIDNumber, AppStr.Typ.T_String))
        Me.Add(New clsOlField(AppStr.Ol.Cls.Hobby, AppStr.Ol.Display_en.Hobby, AppStr.Ol.Display_de.Hobby, AppStr.Typ.T_String))
        Me.Add(New clsOlField(AppStr.Ol.Cls.Home2TelephoneNumber, AppStr.Ol.Display_en.Home2TelephoneNumber, AppStr.Ol.Display_de.Home2TelephoneNumber, AppStr.Typ.T_String))
        Me.Add(New clsOlField(AppStr.Ol.Cls.HomeAddress, AppStr.Ol.Display_en.HomeAddress, AppStr.Ol.Display_de.HomeAddress, AppStr.Typ.T_String))
        Me.Add(New clsOlField(AppStr.Ol.Cls.HomeAddressCity, AppStr.Ol.Display_en.HomeAddressCity, AppStr.Ol.Display_de.HomeAddressCity, AppStr.Typ.T_String))
        Me.Add(New clsOlField(AppStr.Ol.Cls.HomeAddressCountry, AppStr.Ol.Display_en.HomeAddressCountry, AppStr.Ol.Display_de.HomeAddressCountry, AppStr.Typ.T_String))
        Me.Add(New clsOlField(AppStr.Ol.Cls.HomeAddressPostalCode, AppStr.Ol.Display_en.HomeAddressPostalCode, AppStr.Ol.Display_de.HomeAddressPostalCode, AppStr.Typ.T_String))
        Me.Add(New clsOlField(AppStr.Ol.Cls.HomeAddressPostOfficeBox, AppStr.Ol.Display_en.HomeAddressPostOfficeBox, AppStr.Ol.Display_de.HomeAddressPostOfficeBox, AppStr.Typ.T_String))
        Me.Add(New clsOlField(AppStr.Ol.Cls.HomeAddressState, AppStr.Ol.Display_en.HomeAddressState, AppStr.Ol.Display_de.HomeAddressState, AppStr.Typ.T_String))
        Me.Add(New clsOlField(AppStr.Ol.Cls.HomeAddressStreet, AppStr.Ol.Display_en.HomeAddressStreet, AppStr.Ol.Display_de.HomeAddressStreet, AppStr.Typ.T_String))
        Me.Add(New clsOlField(AppStr.Ol.Cls.HomeFaxNumber, AppStr.Ol.Display_en.HomeFaxNumber, AppStr.Ol.Display_de.HomeFaxNumber, AppStr.Typ.T_String))
        Me.Add(New clsOlField(AppStr.Ol.Cls.HomeTelephoneNumber, AppStr.Ol.Display_en.HomeTelephoneNumber, AppStr.Ol.Display_de.HomeTelephoneNumber, AppStr.Typ.T_String))
        Me.Add(New clsOlField(AppStr.Ol.Cls.IMAddress, AppStr.Ol.Display_en.IMAddress, AppStr.Ol.Display_de.IMAddress, AppStr.Typ.T_String))
        Me.Add(New clsOlField(AppStr.Ol.Cls.InternetFreeBusyAddress, AppStr.Ol.Display_en.InternetFreeBusyAddress, AppStr.Ol.Display_de.InternetFreeBusyAddress, AppStr.Typ.T_String))
        Me.Add(New clsOlField(AppStr.Ol.Cls.ISDNNumber, AppStr.Ol.Display_en.ISDNNumber, AppStr.Ol.Display_de.ISDNNumber, AppStr.Typ.T_String))
        Me.Add(New clsOlField(AppStr.Ol.Cls.JobTitle, AppStr.Ol.Display_en.JobTitle, AppStr.Ol.Display_de.JobTitle, AppStr.Typ.T_String))
        Me.Add(New clsOlField(AppStr.Ol.Cls.Journal, AppStr.Ol.Display_en.Journal, AppStr.Ol.Display_de.Journal, AppStr.Typ.T_Boolean))
        Me.Add(New clsOlField(AppStr.Ol.Cls.Language, AppStr.Ol.Display_en.Language, AppStr.Ol.Display_de.Language, AppStr.Typ.T_String))
        Me.Add(New clsOlField(AppStr.Ol.Cls.LastName, AppStr.Ol.Display_en.LastName, AppStr.Ol.Display_de.LastName, AppStr.Typ.T_String))
        Me.Add(New clsOlField(AppStr.Ol.Cls.MailingAddress, AppStr.Ol.Display_en.MailingAddress, AppStr.Ol.Display_de.MailingAddress, AppStr.Typ.T_String))
        Me.Add(New clsOlField(AppStr.Ol.Cls.MailingAddressCity, AppStr.Ol.Display_en.MailingAddressCity, AppStr.Ol.Display_de.MailingAddressCity, AppStr.Typ.T_String))
        Me.Add(New clsOlField(AppStr.Ol.Cls.MailingAddressCountry, AppStr.Ol.Display_en.MailingAddressCountry, AppStr.Ol.Display_de.MailingAddressCountry, AppStr.Typ.T_String))
        Me.Add(New clsOlField(AppStr.Ol.Cls.MailingAddressPostalCode, AppStr.Ol.Display_en.MailingAddressPostalCode, AppStr.Ol.Display_de.MailingAddressPostalCode, AppStr.Typ.T_String))
        Me.Add(New clsOlField(AppStr.Ol.Cls.MailingAddressPostOfficeBox, AppStr.Ol.Display_en.MailingAddressPostOfficeBox, AppStr.Ol.Display_de.MailingAddressPostOfficeBox, AppStr.Typ.T_String))
        Me.Add(New clsOlField(AppStr.Ol.Cls.MailingAddressState, AppStr.Ol.Display_en.MailingAddressState, AppStr.Ol.Display_de.MailingAddressState, AppStr.Typ.T_String))
        Me.Add(New clsOlField(AppStr.Ol.Cls.MailingAddressStreet, AppStr.Ol.Display_en.MailingAddressStreet, AppStr.Ol.Display_de.MailingAddressStreet, AppStr.Typ.T_String))
        Me.Add(New clsOlField(AppStr.Ol.Cls.ManagerName, AppStr.Ol.Display_en.ManagerName, AppStr.Ol.Display_de.ManagerName, AppStr.Typ.T_String))
        Me.Add(New clsOlField(AppStr.Ol.Cls.MiddleName, AppStr.Ol.Display_en.MiddleName, AppStr.Ol.Display_de.MiddleName, AppStr.Typ.T_String))
        Me.Add(New clsOlField(AppStr.Ol.Cls.Mileage, AppStr.Ol.Display_en.Mileage, AppStr.Ol.Display_de.Mileage, AppStr.Typ.T_String))
        Me.Add(New clsOlField(AppStr.Ol.Cls.MobileTelephoneNumber, AppStr.Ol.Display_en.MobileTelephoneNumber, AppStr.Ol.Display_de.MobileTelephoneNumber, AppStr.Typ.T_String))
        Me.Add(New clsOlField(AppStr.Ol.Cls.NickName, AppStr.Ol.Display_en.NickName, AppStr.Ol.Display_de.NickName, AppStr.Typ.T_String))
        Me.Add(New clsOlField(AppStr.Ol.Cls.NoAging, AppStr.Ol.Display_en.NoAging, AppStr.Ol.Display_de.NoAging, AppStr.Typ.T_Boolean))
        Me.Add(New clsOlField(AppStr.Ol.Cls.OfficeLocation, AppStr.Ol.Display_en.OfficeLocation, AppStr.Ol.Display_de.OfficeLocation, AppStr.Typ.T_String))
        Me.Add(New clsOlField(AppStr.Ol.Cls.OtherAddress, AppStr.Ol.Display_en.OtherAddress, AppStr.Ol.Display_de.OtherAddress, AppStr.Typ.T_String))
        Me.Add(New clsOlField(AppStr.Ol.Cls.OtherAddressCity, AppStr.Ol.Display_en.OtherAddressCity, AppStr.Ol.Display_de.OtherAddressCity, AppStr.Typ.T_String))
        Me.Add(New clsOlField(AppStr.Ol.Cls.OtherAddressCountry, AppStr.Ol.Display_en.OtherAddressCountry, AppStr.Ol.Display_de.OtherAddressCountry, AppStr.Typ.T_String))
        Me.Add(New clsOlField(AppStr.Ol.Cls.OtherAddressPostalCode, AppStr.Ol.Display_en.OtherAddressPostalCode, AppStr.Ol.Display_de.OtherAddressPostalCode, AppStr.Typ.T_String))
        Me.Add(New clsOlField(AppStr.Ol.Cls.OtherAddressPostOfficeBox, AppStr.Ol.Display_en.OtherAddressPostOfficeBox, AppStr.Ol.Display_de.OtherAddressPostOfficeBox, AppStr.Typ.T_String))
        Me.Add(New clsOlField(AppStr.Ol.Cls.OtherAddressState, AppStr.Ol.Display_en.OtherAddressState, AppStr.Ol.Display_de.OtherAddressState, AppStr.Typ.T_String))
        Me.Add(New clsOlField(AppStr.Ol.Cls.OtherAddressStreet, AppStr.Ol.Display_en.OtherAddressStreet, AppStr.Ol.Display_de.OtherAddressStreet, AppStr.Typ.T_String))
        Me.Add(New clsOlField(AppStr.Ol.Cls.OtherFaxNumber, AppStr.Ol.Display_en.OtherFaxNumber, AppStr.Ol.Display_de.OtherFaxNumber, AppStr.Typ.T_String))
        Me.Add(New clsOlField(AppStr.Ol.Cls.OtherTelephoneNumber, AppStr.Ol.Display_en.OtherTelephoneNumber, AppStr.Ol.Display_de.OtherTelephoneNumber, AppStr.Typ.T_String))
        Me.Add(New clsOlField(AppStr.Ol.Cls.PagerNumber, AppStr.Ol.Display_en.PagerNumber, AppStr.Ol.Display_de.PagerNumber, AppStr.Typ.T_String))
        Me.Add(New clsOlField(AppStr.Ol.Cls.PersonalHomePage, AppStr.Ol.Display_en.PersonalHomePage, AppStr.Ol.Display_de.PersonalHomePage, AppStr.Typ.T_String))
        Me.Add(New clsOlField(AppStr.Ol.Cls.PrimaryTelephoneNumber, AppStr.Ol.Display_en.PrimaryTelephoneNumber, AppStr.Ol.Display_de.PrimaryTelephoneNumber, AppStr.Typ.T_String))
        Me.Add(New clsOlField(AppStr.Ol.Cls.Profession, AppStr.Ol.Display_en.Profession, AppStr.Ol.Display_de.Profession, AppStr.Typ.T_String))
        Me.Add(New clsOlField(AppStr.Ol.Cls.RadioTelephoneNumber, AppStr.Ol.Display_en.RadioTelephoneNumber, AppStr.Ol.Display_de.RadioTelephoneNumber, AppStr.Typ.T_String))
        Me.Add(New clsOlField(AppStr.Ol.Cls.ReferredBy, AppStr.Ol.Display_en.ReferredBy, AppStr.Ol.Display_de.ReferredBy, AppStr.Typ.T_String))
        Me.Add(New clsOlField(AppStr.Ol.Cls.Spouse, AppStr.Ol.Display_en.Spouse, AppStr.Ol.Display_de.Spouse, AppStr.Typ.T_String))
        Me.Add(New clsOlField(AppStr.Ol.Cls.Subject, AppStr.Ol.Display_en.Subject, AppStr.Ol.Display_de.Subject, AppStr.Typ.T_String))
        Me.Add(New clsOlField(AppStr.Ol.Cls.Suffix, AppStr.Ol.Display_en.Suffix, AppStr.Ol.Display_de.Suffix, AppStr.Typ.T_String))
        Me.Add(New clsOlField(AppStr.Ol.Cls.TelexNumber, AppStr.Ol.Display_en.TelexNumber, AppStr.Ol.Display_de.TelexNumber, AppStr.Typ.T_String))
        Me.Add(New clsOlField(AppStr.Ol.Cls.Title, AppStr.Ol.Display_en.Title, AppStr.Ol.Display_de.Title, AppStr.Typ.T_String))
        Me.Add(New clsOlField(AppStr.Ol.Cls.TTYTDDTelephoneNumber, AppStr.Ol.Display_en.TTYTDDTelephoneNumber, AppStr.Ol.Display_de.TTYTDDTelephoneNumber, AppStr.Typ.T_String))
        Me.Add(New clsOlField(AppStr.Ol.Cls.UnRead, AppStr.Ol.Display_en.UnRead, AppStr.Ol.Display_de.UnRead, AppStr.Typ.T_Boolean))
        Me.Add(New clsOlField(AppStr.Ol.Cls.User1, AppStr.Ol.Display_en.User1, AppStr.Ol.Display_de.User1, AppStr.Typ.T_String))
        Me.Add(New clsOlField(AppStr.Ol.Cls.User2, AppStr.Ol.Display_en.User2, AppStr.Ol.Display_de.User2, AppStr.Typ.T_String))
        Me.Add(New clsOlField(AppStr.Ol.Cls.User3, AppStr.Ol.Display_en.User3, AppStr.Ol.Display_de.User3, AppStr.Typ.T_String))
        Me.Add(New clsOlField(AppStr.Ol.Cls.User4, AppStr.Ol.Display_en.User4, AppStr.Ol.Display_de.User4, AppStr.Typ.T_String))
        Me.Add(New clsOlField(AppStr.Ol.Cls.WebPage, AppStr.Ol.Display_en.WebPage, AppStr.Ol.Display_de.WebPage, AppStr.Typ.T_String))
    End Sub
    '
    Public Sub SetDefaultActLookLinks(ByVal AF As clsActFields)
        ' Clears every link first, so a field not named in the list below ends up with ActIndex -1
        ' even if it was linked before.
        For i As Integer = 0 To Me.col.Count - 1
            ' -1 is the "no link" value used throughout this class.
            Me(i).ActIndex = -1
        Next i
        '
        Me( _
                Me.IndexByFieldName(AppStr.Ol.Cls.Birthday)).ActIndex = _
                AF.IndexByFieldName("TBL_CONTACT.BIRTHDATE")
        ' Each assignment finds the catalogue position by internal name and stores the matching
        ' clsActFields position. If the catalogue name is missing, the indexer returns a blank
        ' throwaway field and the assignment is lost silently. The value stored is whatever
        ' AF.IndexByFieldName returns for that column name.
        Me( _
                Me.IndexByFieldName(AppStr.Ol.Cls.BusinessAddressCity)).ActIndex = _
                AF.IndexByFieldName("TBL_CONTACT.BUSINESS_CITY")
        Me( _
                Me.IndexByFieldName(AppStr.Ol.Cls.BusinessAddressCountry)).ActIndex = _
                AF.IndexByFieldName("TBL_CONTACT.BUSINESS_COUNTRYNAME")
        Me( _
                Me.IndexByFieldName(AppStr.Ol.Cls.BusinessAddressPostalCode)).ActIndex = _
                AF.IndexByFieldName("TBL_CONTACT.BUSINESS_POSTALCODE")
        Me( _
                Me.IndexByFieldName(AppStr.Ol.Cls.BusinessAddressState)).ActIndex = _
                AF.IndexByFieldName("TBL_CONTACT.BUSINESS_STATE")
        Me( _
                Me.IndexByFieldName(AppStr.Ol.Cls.BusinessAddressStreet)).ActIndex = _
                AF.IndexByFieldName("TBL_CONTACT.BUSINESS_LINE1")
        Me( _
                Me.IndexByFieldName(AppStr.Ol.Cls.BusinessTelephoneNumber)).ActIndex = _
                AF.IndexByFieldName("TBL_CONTACT.BUSINESS_PHONE")
        ' Both BusinessFaxNumber and, further down, HomeFaxNumber are given the same FAX_PHONE
        ' column, so several catalogue fields may point at one clsActFields entry.
        Me( _
                Me.IndexByFieldName(AppStr.Ol.Cls.BusinessFaxNumber)).ActIndex = _
                AF.IndexByFieldName("TBL_CONTACT.FAX_PHONE")
        Me( _
                Me.IndexByFieldName(AppStr.Ol.Cls.Categories)).ActIndex = _
                AF.IndexByFieldName("TBL_CONTACT.CATEGORY")
        Me( _
                Me.IndexByFieldName(AppStr.Ol.Cls.CompanyName)).ActIndex = _
                AF.IndexByFieldName("TBL_CONTACT.COMPANYNAME")
        Me( _
                Me.IndexByFieldName(AppStr.Ol.Cls.Department)).ActIndex = _
                AF.IndexByFieldName("TBL_CONTACT.DEPARTMENT")
        Me( _
                Me.IndexByFieldName(AppStr.Ol.Cls.Email1Address)).ActIndex = _
                AF.IndexByFieldName("TBL_CONTACT.PERSONAL_EMAIL")
        ' Email1Address is paired with PERSONAL_EMAIL and Email2Address with BUSINESS_EMAIL.
        ' Email3Address is not linked and stays at -1.
        Me( _
                Me.IndexByFieldName(AppStr.Ol.Cls.Email2Address)).ActIndex = _
                AF.IndexByFieldName("TBL_CONTACT.BUSINESS_EMAIL")
        Me( _
                Me.IndexByFieldName(AppStr.Ol.Cls.FirstName)).ActIndex = _
                AF.IndexByFieldName("TBL_CONTACT.FIRSTNAME")
        Me( _
                Me.IndexByFieldName(AppStr.Ol.Cls.FullName)).ActIndex = _
                AF.IndexByFieldName("TBL_CONTACT.FULLNAME")
        Me( _
                Me.IndexByFieldName(AppStr.Ol.Cls.Home2TelephoneNumber)).ActIndex = _
                AF.IndexByFieldName("TBL_CONTACT.ALTERNATE_PHONE")
        Me( _
                Me.IndexByFieldName(AppStr.Ol.Cls.HomeAddressCity)).ActIndex = _
                AF.IndexByFieldName("TBL_CONTACT.HOME_CITY")
        Me( _
                Me.IndexByFieldName(AppStr.Ol.Cls.HomeAddressCountry)).ActIndex = _
                AF.IndexByFieldName("TBL_CONTACT.HOME_COUNTRYNAME")
        Me( _
                Me.IndexByFieldName(AppStr.Ol.Cls.HomeAddressPostalCode)).ActIndex = _
                AF.IndexByFieldName("TBL_CONTACT.HOME_POSTALCODE")
        Me( _
                Me.IndexByFieldName(AppStr.Ol.Cls.HomeAddressState)).ActIndex = _
                AF.IndexByFieldName("TBL_CONTACT.HOME_STATE")
        Me( _
                Me.IndexByFieldName(AppStr.Ol.Cls.HomeAddressStreet)).ActIndex = _
                AF.IndexByFieldName("TBL_CONTACT.HOME_LINE1")
        Me( _
                Me.IndexByFieldName(AppStr.Ol.Cls.HomeFaxNumber)).ActIndex = _
                AF.IndexByFieldName("TBL_CONTACT.FAX_PHONE")
        Me( _
                Me.IndexByFieldName(AppStr.Ol.Cls.HomeTelephoneNumber)).ActIndex = _
                AF.IndexByFieldName("TBL_CONTACT.HOME_PHONE")
        Me( _
                Me.IndexByFieldName(AppStr.Ol.Cls.IMAddress)).ActIndex = _
                AF.IndexByFieldName("TBL_CONTACT.INSTANTMSGID")
        Me( _
                Me.IndexByFieldName(AppStr.Ol.Cls.JobTitle)).ActIndex = _
                AF.IndexByFieldName("TBL_CONTACT.JOBTITLE")
        Me( _
                Me.IndexByFieldName(AppStr.Ol.Cls.LastName)).ActIndex = _
                AF.IndexByFieldName("TBL_CONTACT.LASTNAME")
        Me( _
                Me.IndexByFieldName(AppStr.Ol.Cls.MiddleName)).ActIndex = _
                AF.IndexByFieldName("TBL_CONTACT.MIDDLENAME")
        Me( _
                Me.IndexByFieldName(AppStr.Ol.Cls.MobileTelephoneNumber)).ActIndex = _
                AF.IndexByFieldName("TBL_CONTACT.MOBILE_PHONE")
        Me( _
                Me.IndexByFieldName(AppStr.Ol.Cls.PagerNumber)).ActIndex = _
                AF.IndexByFieldName("TBL_CONTACT.PAGER_PHONE")
        Me( _
                Me.IndexByFieldName(AppStr.Ol.Cls.ReferredBy)).ActIndex = _
                AF.IndexByFieldName("TBL_CONTACT.REFERREDBY")
        Me( _
                Me.IndexByFieldName(AppStr.Ol.Cls.Spouse)).ActIndex = _
                AF.IndexByFieldName("TBL_CONTACT.SPOUSENAME")
        Me( _
                Me.IndexByFieldName(AppStr.Ol.Cls.Suffix)).ActIndex = _
                AF.IndexByFieldName("TBL_CONTACT.NAMESUFFIX")
        Me( _
                Me.IndexByFieldName(AppStr.Ol.Cls.User1)).ActIndex = _
                AF.IndexByFieldName("TBL_CONTACT.USER1")
        Me( _
                Me.IndexByFieldName(AppStr.Ol.Cls.User2)).ActIndex = _
                AF.IndexByFieldName("TBL_CONTACT.USER2")
        Me( _
                Me.IndexByFieldName(AppStr.Ol.Cls.User3)).ActIndex = _
                AF.IndexByFieldName("TBL_CONTACT.USER3")
        Me( _
                Me.IndexByFieldName(AppStr.Ol.Cls.User4)).ActIndex = _
                AF.IndexByFieldName("TBL_CONTACT.USER4")
        ' Only the fields assigned in this method get a default link. All the others, such as the
        ' Other* address fields, the Journal and UnRead flags and Gender, remain -1.
        Me( _
                Me.IndexByFieldName(AppStr.Ol.Cls.WebPage)).ActIndex = _
                AF.IndexByFieldName("TBL_CONTACT.CONTACTWEBADDRESS")
    End Sub
    '
    Default Public ReadOnly Property Item(ByVal i As Integer) As clsOlField
        Get
            ' An index out of range gives a new blank field instead of an exception. Anything
            ' written to it, such as ActIndex, is not stored in the list.
            If ((i < 0) Or (i >= Me.col.Count)) Then
                Return New clsOlField(String.Empty, String.Empty, String.Empty, String.Empty)
            Else
                ' Casts the stored item. Because col is public, anything other than a clsOlField
                ' placed in it would fail here with an InvalidCastException.
                Return CType(Me.col.Item(i), clsOlField)
            End If
        End Get
    End Property
    '
    Public ReadOnly Property Count() As Integer
        Get
            Return Me.col.Count
        End Get
    End Property
    '
    Public Function Add(ByVal OlF As clsOlField) As Integer
        'Prüfen, ob es das Feld bereits gibt
        If (Me.IndexByFieldName(OlF.FieldName) <> -1 OrElse _
                Me.IndexByDisplayEnName(OlF.Display_en) <> -1 OrElse _
                Me.IndexByDisplayDeName(OlF.Display_de) <> -1) _
        Then
            ' A field is rejected when its internal name, its English display name or its German
            ' display name already exists on any entry. The list is not changed and -1 is
            ' returned, so callers can tell a rejected add from a stored one.
            Return -1
        Else
            ' ArrayList.Add returns the zero-based position of the new item. For example, the
            ' first field added to an empty list returns 0.
            Return Me.col.Add(OlF)
        End If
    End Function
    '
    Public Sub Clear()
        ' Removes the fields themselves, not just their links. Lookups then return -1 until Init
        ' runs again.
        Me.col.Clear()
    End Sub

    ''' <summary>
    ''' Uses ArrayList.IndexOf, which compares with the item's Equals method. Unless clsOlField
    ''' overrides Equals, only the same instance matches, not a field with equal names.
    ''' </summary>
    Public Function IndexOf(ByVal OlF As clsOlField) As Integer
        Return Me.col.IndexOf(OlF)
    End Function

    ''' <summary>
    ''' Searches from startIndex to the end of the list. ArrayList throws
    ''' ArgumentOutOfRangeException if startIndex is outside 0 to Count.
    ''' </summary>
    Public Function IndexOf(ByVal OlF As clsOlField, ByVal startIndex As Integer) As Integer
        Return Me.col.IndexOf(OlF, startIndex)
    End Function

    ''' <summary>
    ''' Unlike Add, this performs no duplicate check, so it can create two entries with the same
    ''' name. The name lookups then return only the first of them.
    ''' </summary>
    Public Sub Insert(ByVal index As Integer, ByVal OlF As clsOlField)
        Me.col.Insert(index, OlF)
    End Sub

    ''' <summary>
    ''' Later items shift down by one. Any stored list position beyond the removed index then refers
    ''' to a different field.
    ''' </summary>
    Public Sub RemoveAt(ByVal index As Integer)
        Me.col.RemoveAt(index)
    End Sub
    '
    Public Function IndexByFieldName(ByVal strName As String) As Integer
        ' Linear scan that returns the first position whose internal name matches. String.Compare
        ' with no options is case-sensitive and culture-aware. The loop stays within 0 to Count-1,
        ' so the indexer always returns the real stored item here.
        For i As Integer = 0 To Me.col.Count - 1
            If (String.Compare(Me(i).FieldName, strName) = 0) Then
                Return i
            End If
        Next i
        Return -1
    End Function
    '
    Public Function IndexByDisplayEnName(ByVal strName As String) As Integer
        ' Same scan as IndexByFieldName, but matched on the English display name. The grid loaders
        ' use it when the grid language is English.
        For i As Integer = 0 To Me.col.Count - 1
            If (String.Compare(Me(i).Display_en, strName) = 0) Then
                Return i
            End If
        Next i
        Return -1
    End Function
    '
    Public Function IndexByDisplayDeName(ByVal strName As String) As Integer
        ' Same scan, matched on the German display name. It is used for every grid language other
        ' than English.
        For i As Integer = 0 To Me.col.Count - 1
            If (String.Compare(Me(i).Display_de, strName) = 0) Then
                Return i
            End If
        Next i
        Return -1
    End Function
    '
    Public Function ObjFromFieldName(ByVal strName As String) As clsOlField
        ' An unknown name gives -1, and the indexer turns that into a new blank clsOlField.
        ' Callers therefore never receive Nothing, but changes to that blank object are not kept.
        Return Me(Me.IndexByFieldName(strName))
    End Function
    '
    Public Function LoadFromFile(ByVal strFileName As String, _
        ByVal ActFields As clsActFields) As Boolean
        ' Reads links from XML shaped as an ActLookLinks root holding ActLookLink elements, each
        ' with an OutlookFieldName and an ActFieldName child. This is the layout SaveToFile
        ' writes. Catalogue fields not mentioned in the file keep their current ActIndex.
        Dim OlFieldName As String
        Dim ActFieldName As String
        Dim pos As Integer
        Dim ok As Boolean = True
        Dim xmlDok As XmlDocument
        Dim xmlKnoten As XmlNode
        Dim xmlKind As XmlNode
        Dim xmlEnkel As XmlNode
        '
        xmlDok = New XmlDocument
        Try
            ' XmlDocument.Load throws on a missing file or malformed XML. The Catch below turns
            ' that into a False result.
            xmlDok.Load(strFileName)
            '
            For Each xmlKnoten In xmlDok.ChildNodes
                If (xmlKnoten.NodeType = XmlNodeType.Element) AndAlso (xmlKnoten.Name.Equals("ActLookLinks")) Then
                    For Each xmlKind In xmlKnoten.ChildNodes
                        ' Any other child elements of the root are ignored.
                        If (xmlKind.NodeType = XmlNodeType.Element) AndAlso (xmlKind.Name.Equals("ActLookLink")) Then
                            ' Reset for every link, so a missing child element leaves an empty
                            ' name instead of the previous link's value.
                            OlFieldName = String.Empty
                            ActFieldName = String.Empty

                            ' If a child element appears twice inside one ActLookLink, the later
                            ' value overwrites the earlier one.
                            For Each xmlEnkel In xmlKind.ChildNodes
                                If xmlEnkel.NodeType = XmlNodeType.Element Then
                                    If (xmlEnkel.Name.Equals("OutlookFieldName")) Then
                                        OlFieldName = xmlEnkel.InnerText
                                    ElseIf (xmlEnkel.Name.Equals("ActFieldName")) Then
                                        ActFieldName = xmlEnkel.InnerText
                                    End If
                                End If
                            Next xmlEnkel

                            ' The file refers to catalogue fields by internal name, not by display
                            ' name, so a saved file works regardless of the interface language.
                            pos = Me.IndexByFieldName(OlFieldName)
                            If ((pos >= 0) AndAlso (pos < Me.col.Count)) Then
                                ' The column name is resolved to a position in ActFields. Whatever
                                ' IndexByFieldName returns for an unknown name, including for the
                                ' "-" written by SaveToFile, is stored as the link.
                                Me(pos).ActIndex = ActFields.IndexByFieldName(ActFieldName)
                            End If
                        End If
                    Next xmlKind
                End If
            Next xmlKnoten
        Catch ex As Exception
            ' Links already applied before the error stay applied. A False result can therefore
            ' mean the catalogue was partly updated.
            ok = False
        End Try

        ' True only when the whole document was read without an exception.
        Return ok
    End Function
    '
    Public Function SaveToFile(ByVal strFileName As String, _
        ByVal ActFields As clsActFields) As Boolean
        Dim xmlW As XmlTextWriter
        Dim i As Integer
        Dim ActFieldName As String
        Dim ok As Boolean = True
        '
        Try
            ' Creating the writer opens or overwrites the file. UTF8Encoding created this way
            ' writes no byte-order mark.
            xmlW = New XmlTextWriter(strFileName, New System.Text.UTF8Encoding)
        Catch ex As Exception
            ' A failed open leaves xmlW as Nothing, so both the writing block and the Close below
            ' are skipped.
            xmlW = Nothing
            ok = False
        End Try
        '
        If ok = True Then
            Try
                ' Indented output with four spaces per level. The result is the layout
                ' LoadFromFile expects.
                xmlW.Formatting = Formatting.Indented
                xmlW.Indentation = 4
                '
                xmlW.WriteStartDocument()
                ' The root element. Each catalogue field then gets one ActLookLink child, written
                ' in catalogue order, including fields with no link.
                xmlW.WriteStartElement("ActLookLinks")
                '
                For i = 0 To Me.col.Count - 1
                    ' Each link element holds the internal field name and the linked column's
                    ' FieldName.
                    xmlW.WriteStartElement("ActLookLink")
                    xmlW.WriteElementString("OutlookFieldName", Me(i).FieldName)
                    ' Looks up the linked entry by the stored position, which is -1 for an
                    ' unlinked field, and writes its FieldName.
                    ActFieldName = ActFields(Me(i).ActIndex).FieldName
                    ' A name shorter than two characters, including an empty one, is written as
                    ' "-" so the element is never empty.
                    If ActFieldName.Length < 2 Then
                        ActFieldName = "-"
                    End If
                    xmlW.WriteElementString("ActFieldName", ActFieldName)
                    xmlW.WriteEndElement()
                Next
                '
                xmlW.WriteEndElement()
                xmlW.WriteEndDocument()
                '
                xmlW.Flush()
            Catch ex As Exception
                ok = False
            End Try
        End If

        ' Close runs whenever the writer was created, even after a write error. This releases the
        ' file handle, but a failed write may leave a partial file on disk.
        If xmlW IsNot Nothing Then
            Try
                ' Close has its own Try, so a failure while flushing or closing still gives a
                ' False result instead of an exception.
                xmlW.Close()
            Catch ex As Exception
                ok = False
            End Try
        End If

        ' True only if opening, writing and closing all succeeded.
        Return ok
    End Function
    '
    Public Function LoadFromDataSet(ByVal DS As DataSet, _
        ByVal ActFields As clsActFields) As Boolean
        Dim i As Integer
        Dim OlFieldName As String
        Dim ActFieldName As String
        Dim pos As Integer
        Dim ok As Boolean = True
        '
        Try
            ' Reads the grid's first table. Column 0 holds a catalogue display name and column 1 a
            ' clsActFields display name, matching the rows that SaveToDataSet and UpdateDataSet
            ' produce.
            For i = 0 To DS.Tables(0).Rows.Count - 1
                Dim DR As DataRow
                '
                DR = DS.Tables(0).Rows(i)
                '
                OlFieldName = String.Empty
                ' Null checks guard the two cells. A cell that cannot be converted by CStr throws,
                ' and the Catch reports False with the earlier rows already applied.
                If Not DR(0) Is Nothing Then
                    OlFieldName = CStr(DR(0))
                End If
                ActFieldName = String.Empty
                If Not DR(1) Is Nothing Then
                    ActFieldName = CStr(DR(1))
                End If
                '
                If String.Compare(Logic.GridLangID, _
                            AppStr.Language.English) = 0 Then
                    ' Rows are matched in the language the grid was filled in (Logic.GridLangID),
                    ' which may differ from the current interface language. English uses
                    ' Display_en and any other value uses Display_de.
                    pos = IndexByDisplayEnName(OlFieldName)
                Else
                    pos = IndexByDisplayDeName(OlFieldName)
                End If
                '
                If ((pos >= 0) AndAlso (pos < Me.col.Count)) Then
                    ' Rows whose name is not in the catalogue are skipped. The link is resolved by
                    ' display name, so the text shown in column 1 decides the link.
                    Me(pos).ActIndex = ActFields.IndexByDisplayName(ActFieldName)
                End If
            Next i
        Catch ex As Exception
            ok = False
        End Try
        '
        Return ok
    End Function
    '
    Public Function SaveToDataSet(ByVal DS As DataSet, _
        ByVal ActFields As clsActFields) As Boolean
        Dim i As Integer
        Dim ActFieldName As String
        Dim ok As Boolean = True
        '
        Try
            ' Appends one row per catalogue field, in catalogue order, to the first table.
            ' Existing rows are not removed, so calling this twice on the same table lists every
            ' field twice.
            For i = 0 To Me.col.Count - 1
                Dim DR As DataRow
                '
                DR = DS.Tables(0).NewRow
                ' Column 0 uses the current interface language (AppStr.Language.ID). For example,
                ' with English active a field shows its Display_en text, and with any other
                ' language it shows Display_de.
                If String.Compare(AppStr.Language.ID, AppStr.Language.English) = 0 Then
                    DR(0) = Me(i).Display_en
                Else
                    DR(0) = Me(i).Display_de
                End If
                ' Looks up the linked entry by stored position, -1 when unlinked, and takes its
                ' display name.
                ActFieldName = ActFields(Me(i).ActIndex).DisplayName
                ' A display name shorter than two characters, which includes an empty one, is
                ' shown as the AppStr.GUI.ValueNoActField text instead.
                If ActFieldName.Length < 2 Then
                    DR(1) = AppStr.GUI.ValueNoActField
                Else
                    DR(1) = ActFieldName
                End If
                ' If an exception occurs partway, the rows already added stay in the table and
                ' False is returned.
                DS.Tables(0).Rows.Add(DR)
            Next i
        Catch ex As Exception
            ok = False
        End Try
        '
        Return ok
    End Function
    '
    Public Function UpdateDataSet(ByVal DS As DataSet, _
        ByVal ActFields As clsActFields) As Boolean
        Dim i As Integer
        Dim OlFieldNameDisp As String
        Dim pos As Integer
        Dim ActFieldName As String
        Dim ok As Boolean = True
        '
        Try
            ' Refreshes rows already in the grid instead of adding new ones. Each row is found in
            ' the catalogue by its column 0 text, read in the grid's language, and rows with
            ' unknown text are left untouched.
            For i = 0 To DS.Tables(0).Rows.Count - 1
                Dim DR As DataRow
                '
                DR = DS.Tables(0).Rows(i)
                '
                OlFieldNameDisp = String.Empty
                ' Same null guard as in LoadFromDataSet. Only column 0 is read, because column 1
                ' is rewritten from the stored link.
                If Not DR(0) Is Nothing Then
                    OlFieldNameDisp = CStr(DR(0))
                End If
                '
                If String.Compare(Logic.GridLangID, _
                            AppStr.Language.English) = 0 Then
                    ' The lookup uses Logic.GridLangID because column 0 still holds names in the
                    ' language the grid was last filled with.
                    pos = IndexByDisplayEnName(OlFieldNameDisp)
                Else
                    pos = IndexByDisplayDeName(OlFieldNameDisp)
                End If
                '
                If ((pos >= 0) AndAlso (pos < Me.col.Count)) Then
                    ' Column 0 is relabelled only when the interface language differs from the
                    ' grid language. For example, if the grid holds German names and English is
                    ' now active, a row matched through IndexByDisplayDeName gets that field's
                    ' Display_en text.
                    If String.Compare(AppStr.Language.ID, _
                            Logic.GridLangID) <> 0 Then
                        'Name neu setzen
                        If String.Compare(AppStr.Language.ID, _
                            AppStr.Language.English) = 0 Then
                            ' The new label comes from the matched catalogue entry, so the next
                            ' lookup must use the new language. This method does not update
                            ' Logic.GridLangID itself.
                            DR(0) = Me(pos).Display_en
                        Else
                            DR(0) = Me(pos).Display_de
                        End If
                    End If
                    '
                    ActFieldName = ActFields(Me(pos).ActIndex).DisplayName
                    ' The same rule as SaveToDataSet applies: a display name shorter than two
                    ' characters is shown as the ValueNoActField placeholder.
                    If ActFieldName.Length < 2 Then
                        DR(1) = AppStr.GUI.ValueNoActField
                    Else
                        DR(1) = ActFieldName
                    End If
                End If
            Next i
        Catch ex As Exception
            ok = False
        End Try
        '
        Return ok
    End Function
End Class
