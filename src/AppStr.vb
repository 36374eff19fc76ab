''' <summary>
''' Holds every user-visible text and fixed name as Shared fields. ChangeLanguage overwrites the
''' language-dependent fields, so a value read before the first call is the German default written
''' here.
''' </summary>
Public Class AppStr

    ''' <summary>
    ''' Language names that double as language IDs. ChangeLanguage picks German when its argument
    ''' starts with Deutsch, so changing that text also changes which IDs select German.
    ''' </summary>
    Public Class Language
        ''' <summary>
        ''' "-" means no language chosen yet. ChangeLanguage treats "-" as a request to follow the
        ''' system culture. After any call this holds Deutsch or English, never "-" again.
        ''' </summary>
        Public Shared ID As String = "-"
        ''' <summary>
        ''' ChangeLanguage tests each argument with StartsWith against this text and stores it in ID
        ''' on a match, so a caller that saves ID and passes it back later gets German again;
        ''' changing this text changes which saved IDs still select German.
        ''' </summary>
        Public Shared Deutsch As String = "Deutsch"
        ''' <summary>
        ''' Stored in ID for every argument that does not start with Deutsch, so "English", an
        ''' unknown name, an empty string and the lower-case "deutsch" all end with ID holding this
        ''' text.
        ''' </summary>
        Public Shared English As String = "English"
    End Class

    ''' <summary>
    ''' Fixed markers written into exported data. Only BodyMark depends on the chosen language.
    ''' </summary>
    Public Class Logic
        ''' <summary>
        ''' Not assigned anywhere in ChangeLanguage, so this prefix stays the same text whichever
        ''' language is active, unlike BodyMark beside it.
        ''' </summary>
        Public Shared OrgIdAddOn As String = "ACT7-Contact:"
        ''' <summary>
        ''' Starts equal to BodyMark_de and is replaced by BodyMark_de or BodyMark_en on every
        ''' ChangeLanguage call. Both variants stay readable whatever language is active.
        ''' </summary>
        Public Shared BodyMark As String = "[Importiert aus ACT!]"
        ''' <summary>
        ''' Keep this equal to the initial BodyMark text, or the mark read before the first
        ''' ChangeLanguage call would differ from the one the German branch writes.
        ''' </summary>
        Public Shared BodyMark_de As String = "[Importiert aus ACT!]"
        ''' <summary>
        ''' Copied into BodyMark by the English branch. Code that has to recognise a mark written
        ''' under either language can test against both BodyMark_de and BodyMark_en, not only the
        ''' current BodyMark.
        ''' </summary>
        Public Shared BodyMark_en As String = "[Imported from ACT!]"
        ''' <summary>
        ''' A line of dashes with a CRLF on each side, so joined note texts are split by a line of
        ''' their own.
        ''' </summary>
        Public Shared NoteSeparator As String = ControlChars.CrLf & "------------------------------------------------------" & ControlChars.CrLf
    End Class

    ''' <summary>
    ''' Type names kept as plain text, so any comparison against them must match the spelling
    ''' exactly, including case, for ordinal comparisons.
    ''' </summary>
    Public Class Typ
        ''' <summary>
        ''' The only entry that carries a qualifier, so a comparison against it matches
        ''' "Outlook.OlGender" and not a bare "OlGender".
        ''' </summary>
        Public Shared OlGender As String = "Outlook.OlGender"
        ''' <summary>
        ''' The T_ entries use Visual Basic keyword spelling. Compared with Type.Name, Boolean and
        ''' String would match, but Date and Integer would not, since those types report DateTime
        ''' and Int32.
        ''' </summary>
        Public Shared T_Boolean As String = "Boolean"
        Public Shared T_Date As String = "Date"
        Public Shared T_Integer As String = "Integer"
        Public Shared T_String As String = "String"
        ''' <summary>
        ''' The entries from here down hold short type names with no namespace and are kept apart
        ''' from the T_ group, so a type named YesNo is never equal to T_Boolean even though both
        ''' describe a yes or no value.
        ''' </summary>
        Public Shared ActAnnualEvent As String = "AnnualEvent"
        Public Shared ActEmail As String = "Email"
        Public Shared ActPhone As String = "Phone"
        Public Shared ActUrl As String = "Url"
        Public Shared ActYesNo As String = "YesNo"
    End Class

    ''' <summary>
    ''' All paths are empty until assigned outside this class. App must be set before
    ''' ChangeLanguage, because Path.Manual is built from App at that call and is not rebuilt when
    ''' App changes later.
    ''' </summary>
    Public Class Path
        ''' <summary>
        ''' Within this class only Path.Manual is derived from App. Cfg, Def, Lic, Log and Update
        ''' are never built from it here and must each be assigned on their own.
        ''' </summary>
        Public Shared App As String = String.Empty
        Public Shared Cfg As String = String.Empty
        Public Shared Def As String = String.Empty
        Public Shared Lic As String = String.Empty
        Public Shared Log As String = String.Empty
        ''' <summary>
        ''' Written only by ChangeLanguage, as App followed by Anleitung.pdf for German or
        ''' Manual.pdf for English. It stays empty until the first call and switches file name on
        ''' each language change.
        ''' </summary>
        Public Shared Manual As String = String.Empty
        Public Shared Update As String = String.Empty
    End Class

    ''' <summary>
    ''' Outlook contact field names and their display texts in two languages. Cls, Display_en and
    ''' Display_de declare the same member names, so one name selects a field and both of its
    ''' display texts.
    ''' </summary>
    Public Class Ol
        ''' <summary>
        ''' The values are Outlook field names used as text, so their spelling must stay exact. Keep
        ''' the alphabetic order and add any new field to Display_en and Display_de too.
        ''' </summary>
        Public Class Cls

            ' Alphabetic order

            Public Shared Account As String = "Account"
            Public Shared Anniversary As String = "Anniversary"
            Public Shared AssistantName As String = "AssistantName"
            Public Shared AssistantTelephoneNumber As String = "AssistantTelephoneNumber"
            Public Shared BillingInformation As String = "BillingInformation"
            Public Shared Birthday As String = "Birthday"
            Public Shared Body As String = "Body"
            Public Shared Business2TelephoneNumber As String = "Business2TelephoneNumber"
            Public Shared BusinessAddress As String = "BusinessAddress"
            Public Shared BusinessAddressCity As String = "BusinessAddressCity"
            Public Shared BusinessAddressCountry As String = "BusinessAddressCountry"
            Public Shared BusinessAddressPostalCode As String = "BusinessAddressPostalCode"
            Public Shared BusinessAddressPostOfficeBox As String = "BusinessAddressPostOfficeBox"
            Public Shared BusinessAddressState As String = "BusinessAddressState"
            Public Shared BusinessAddressStreet As String = "BusinessAddressStreet"
            Public Shared BusinessFaxNumber As String = "BusinessFaxNumber"
            Public Shared BusinessHomePage As String = "BusinessHomePage"
            Public Shared BusinessTelephoneNumber As String = "BusinessTelephoneNumber"
            Public Shared CallbackTelephoneNumber As String = "CallbackTelephoneNumber"
            Public Shared CarTelephoneNumber As String = "CarTelephoneNumber"
            Public Shared Categories As String = "Categories"
            Public Shared Children As String = "Children"
            Public Shared Companies As String = "Companies"
            Public Shared CompanyMainTelephoneNumber As String = "CompanyMainTelephoneNumber"
            Public Shared CompanyName As String = "CompanyName"
            Public Shared ComputerNetworkName As String = "ComputerNetworkName"
            Public Shared CustomerID As String = "CustomerID"
            Public Shared Department As String = "Department"
            ''' <summary>
            ''' Each of the three e-mail slots has an Address, an AddressType and a DisplayName
            ''' entry. Keep the three triples in step, and in both display classes, when adding or
            ''' renaming any of them.
            ''' </summary>
            Public Shared Email1Address As String = "Email1Address"
            Public Shared Email1AddressType As String = "Email1AddressType"
            Public Shared Email1DisplayName As String = "Email1DisplayName"
            Public Shared Email2Address As String = "Email2Address"
            Public Shared Email2AddressType As String = "Email2AddressType"
            Public Shared Email2DisplayName As String = "Email2DisplayName"
            Public Shared Email3Address As String = "Email3Address"
            Public Shared Email3AddressType As String = "Email3AddressType"
            Public Shared Email3DisplayName As String = "Email3DisplayName"
            Public Shared FileAs As String = "FileAs"
            Public Shared FirstName As String = "FirstName"
            Public Shared FTPSite As String = "FTPSite"
            Public Shared FullName As String = "FullName"
            Public Shared Gender As String = "Gender"
            Public Shared GovernmentIDNumber As String = "GovernmentIDNumber"
            Public Shared Hobby As String = "Hobby"
            Public Shared Home2TelephoneNumber As String = "Home2TelephoneNumber"
            ''' <summary>
            ''' Each address group (Business, Home, Mailing and Other) has a combined entry plus
            ''' City, Country, PostalCode, PostOfficeBox, State and Street, seven entries in all.
            ''' The display classes mirror every one of them.
            ''' </summary>
            Public Shared HomeAddress As String = "HomeAddress"
            Public Shared HomeAddressCity As String = "HomeAddressCity"
            Public Shared HomeAddressCountry As String = "HomeAddressCountry"
            Public Shared HomeAddressPostalCode As String = "HomeAddressPostalCode"
            Public Shared HomeAddressPostOfficeBox As String = "HomeAddressPostOfficeBox"
            Public Shared HomeAddressState As String = "HomeAddressState"
            Public Shared HomeAddressStreet As String = "HomeAddressStreet"
            Public Shared HomeFaxNumber As String = "HomeFaxNumber"
            Public Shared HomeTelephoneNumber As String = "HomeTelephoneNumber"
            Public Shared IMAddress As String = "IMAddress"
            Public Shared Initials As String = "Initials"
            Public Shared InternetFreeBusyAddress As String = "InternetFreeBusyAddress"
            Public Shared ISDNNumber As String = "ISDNNumber"
            Public Shared JobTitle As String = "JobTitle"
            Public Shared Journal As String = "Journal"
            ''' <summary>
            ''' Inside Cls an unqualified Language names this field, not the AppStr.Language class,
            ''' so code placed in this class that needs the language IDs has to write
            ''' AppStr.Language.
            ''' </summary>
            Public Shared Language As String = "Language"
            Public Shared LastName As String = "LastName"
            Public Shared MailingAddress As String = "MailingAddress"
            Public Shared MailingAddressCity As String = "MailingAddressCity"
            Public Shared MailingAddressCountry As String = "MailingAddressCountry"
            Public Shared MailingAddressPostalCode As String = "MailingAddressPostalCode"
            Public Shared MailingAddressPostOfficeBox As String = "MailingAddressPostOfficeBox"
            Public Shared MailingAddressState As String = "MailingAddressState"
            Public Shared MailingAddressStreet As String = "MailingAddressStreet"
            Public Shared ManagerName As String = "ManagerName"
            Public Shared MessageClass As String = "MessageClass"
            Public Shared MiddleName As String = "MiddleName"
            Public Shared Mileage As String = "Mileage"
            Public Shared MobileTelephoneNumber As String = "MobileTelephoneNumber"
            Public Shared NetMeetingAlias As String = "NetMeetingAlias"
            Public Shared NetMeetingServer As String = "NetMeetingServer"
            Public Shared NickName As String = "NickName"
            Public Shared NoAging As String = "NoAging"
            Public Shared OfficeLocation As String = "OfficeLocation"
            Public Shared OtherAddress As String = "OtherAddress"
            Public Shared OtherAddressCity As String = "OtherAddressCity"
            Public Shared OtherAddressCountry As String = "OtherAddressCountry"
            Public Shared OtherAddressPostalCode As String = "OtherAddressPostalCode"
            Public Shared OtherAddressPostOfficeBox As String = "OtherAddressPostOfficeBox"
            Public Shared OtherAddressState As String = "OtherAddressState"
            Public Shared OtherAddressStreet As String = "OtherAddressStreet"
            Public Shared OtherFaxNumber As String = "OtherFaxNumber"
            Public Shared OtherTelephoneNumber As String = "OtherTelephoneNumber"
            Public Shared PagerNumber As String = "PagerNumber"
            Public Shared PersonalHomePage As String = "PersonalHomePage"
            Public Shared PrimaryTelephoneNumber As String = "PrimaryTelephoneNumber"
            Public Shared Profession As String = "Profession"
            Public Shared RadioTelephoneNumber As String = "RadioTelephoneNumber"
            Public Shared ReferredBy As String = "ReferredBy"
            Public Shared Spouse As String = "Spouse"
            Public Shared Subject As String = "Subject"
            Public Shared Suffix As String = "Suffix"
            Public Shared TelexNumber As String = "TelexNumber"
            Public Shared Title As String = "Title"
            Public Shared TTYTDDTelephoneNumber As String = "TTYTDDTelephoneNumber"
            Public Shared UnRead As String = "UnRead"
            ''' <summary>
            ''' User1 to User4 form a numbered run that Display_de labels Benutzerfeld 1 to 4. A
            ''' fifth entry would need the same member in both display classes too.
            ''' </summary>
            Public Shared User1 As String = "User1"
            Public Shared User2 As String = "User2"
            Public Shared User3 As String = "User3"
            Public Shared User4 As String = "User4"
            Public Shared UserCertificate As String = "UserCertificate"
            Public Shared WebPage As String = "WebPage"
            ''' <summary>
            ''' The three Yomi entries keep their field name as their text in both display classes.
            ''' </summary>
            Public Shared YomiCompanyName As String = "YomiCompanyName"
            Public Shared YomiFirstName As String = "YomiFirstName"
            Public Shared YomiLastName As String = "YomiLastName"

        End Class



        ''' <summary>
        ''' English display names. Each value is the same text as the field name in Cls.
        ''' ChangeLanguage never changes this class.
        ''' </summary>
        Public Class Display_en


            ''' <summary>
            ''' Every value equals the matching Cls value, so showing English display names shows
            ''' the raw field names, for example BusinessAddressCity rather than a spaced label.
            ''' </summary>
            Public Shared Account As String = "Account"
            Public Shared Anniversary As String = "Anniversary"
            Public Shared AssistantName As String = "AssistantName"
            Public Shared AssistantTelephoneNumber As String = "AssistantTelephoneNumber"
            Public Shared BillingInformation As String = "BillingInformation"
            Public Shared Birthday As String = "Birthday"
            Public Shared Body As String = "Body"
            Public Shared Business2TelephoneNumber As String = "Business2TelephoneNumber"
            Public Shared BusinessAddress As String = "BusinessAddress"
            Public Shared BusinessAddressCity As String = "BusinessAddressCity"
            Public Shared BusinessAddressCountry As String = "BusinessAddressCountry"
            Public Shared BusinessAddressPostalCode As String = "BusinessAddressPostalCode"
            Public Shared BusinessAddressPostOfficeBox As String = "BusinessAddressPostOfficeBox"
            Public Shared BusinessAddressState As String = "BusinessAddressState"
            Public Shared BusinessAddressStreet As String = "BusinessAddressStreet"
            Public Shared BusinessFaxNumber As String = "BusinessFaxNumber"
            Public Shared BusinessHomePage As String = "BusinessHomePage"
            Public Shared BusinessTelephoneNumber As String = "BusinessTelephoneNumber"
            Public Shared CallbackTelephoneNumber As String = "CallbackTelephoneNumber"
            Public Shared CarTelephoneNumber As String = "CarTelephoneNumber"
            Public Shared Categories As String = "Categories"
            Public Shared Children As String = "Children"
            Public Shared Companies As String = "Companies"
            Public Shared CompanyMainTelephoneNumber As String = "CompanyMainTelephoneNumber"
            Public Shared CompanyName As String = "CompanyName"
            Public Shared ComputerNetworkName As String = "ComputerNetworkName"
            Public Shared CustomerID As String = "CustomerID"
            Public Shared Department As String = "Department"
            Public Shared Email1Address As String = "Email1Address"
            Public Shared Email1AddressType As String = "Email1AddressType"
            Public Shared Email1DisplayName As String = "Email1DisplayName"
            Public Shared Email2Address As String = "Email2Address"
            Public Shared Email2AddressType As String = "Email2AddressType"
            Public Shared Email2DisplayName As String = "Email2DisplayName"
            Public Shared Email3Address As String = "Email3Address"
            Public Shared Email3AddressType As String = "Email3AddressType"
            Public Shared Email3DisplayName As String = "Email3DisplayName"
            Public Shared FileAs As String = "FileAs"
            Public Shared FirstName As String = "FirstName"
            Public Shared FTPSite As String = "FTPSite"
            Public Shared FullName As String = "FullName"
            Public Shared Gender As String = "Gender"
            Public Shared GovernmentIDNumber As String = "GovernmentIDNumber"
            Public Shared Hobby As String = "Hobby"
            Public Shared Home2TelephoneNumber As String = "Home2TelephoneNumber"
            Public Shared HomeAddress As String = "HomeAddress"
            Public Shared HomeAddressCity As String = "HomeAddressCity"
            Public Shared HomeAddressCountry As String = "HomeAddressCountry"
            Public Shared HomeAddressPostalCode As String = "HomeAddressPostalCode"
            Public Shared HomeAddressPostOfficeBox As String = "HomeAddressPostOfficeBox"
            Public Shared HomeAddressState As String = "HomeAddressState"
            Public Shared HomeAddressStreet As String = "HomeAddressStreet"
            Public Shared HomeFaxNumber As String = "HomeFaxNumber"
            Public Shared HomeTelephoneNumber As String = "HomeTelephoneNumber"
            Public Shared IMAddress As String = "IMAddress"
            Public Shared Initials As String = "Initials"
            Public Shared InternetFreeBusyAddress As String = "InternetFreeBusyAddress"
            Public Shared ISDNNumber As String = "ISDNNumber"
            Public Shared JobTitle As String = "JobTitle"
            Public Shared Journal As String = "Journal"
            Public Shared Language As String = "Language"
            Public Shared LastName As String = "LastName"
            Public Shared MailingAddress As String = "MailingAddress"
            Public Shared MailingAddressCity As String = "MailingAddressCity"
            Public Shared MailingAddressCountry As String = "MailingAddressCountry"
            Public Shared MailingAddressPostalCode As String = "MailingAddressPostalCode"
            Public Shared MailingAddressPostOfficeBox As String = "MailingAddressPostOfficeBox"
            Public Shared MailingAddressState As String = "MailingAddressState"
            Public Shared MailingAddressStreet As String = "MailingAddressStreet"
            Public Shared ManagerName As String = "ManagerName"
            Public Shared MessageClass As String = "MessageClass"
            Public Shared MiddleName As String = "MiddleName"
            Public Shared Mileage As String = "Mileage"
            Public Shared MobileTelephoneNumber As String = "MobileTelephoneNumber"
            Public Shared NetMeetingAlias As String = "NetMeetingAlias"
            Public Shared NetMeetingServer As String = "NetMeetingServer"
            Public Shared NickName As String = "NickName"
            Public Shared NoAging As String = "NoAging"
            Public Shared OfficeLocation As String = "OfficeLocation"
            Public Shared OtherAddress As String = "OtherAddress"
            Public Shared OtherAddressCity As String = "OtherAddressCity"
            Public Shared OtherAddressCountry As String = "OtherAddressCountry"
            Public Shared OtherAddressPostalCode As String = "OtherAddressPostalCode"
            Public Shared OtherAddressPostOfficeBox As String = "OtherAddressPostOfficeBox"
            Public Shared OtherAddressState As String = "OtherAddressState"
            Public Shared OtherAddressStreet As String = "OtherAddressStreet"
            Public Shared OtherFaxNumber As String = "OtherFaxNumber"
            Public Shared OtherTelephoneNumber As String = "OtherTelephoneNumber"
            Public Shared PagerNumber As String = "PagerNumber"
            Public Shared PersonalHomePage As String = "PersonalHomePage"
            Public Shared PrimaryTelephoneNumber As String = "PrimaryTelephoneNumber"
            Public Shared Profession As String = "Profession"
            Public Shared RadioTelephoneNumber As String = "RadioTelephoneNumber"
            Public Shared ReferredBy As String = "ReferredBy"
            Public Shared Spouse As String = "Spouse"
            Public Shared Subject As String = "Subject"
            Public Shared Suffix As String = "Suffix"
            Public Shared TelexNumber As String = "TelexNumber"
            Public Shared Title As String = "Title"
            Public Shared TTYTDDTelephoneNumber As String = "TTYTDDTelephoneNumber"
            Public Shared UnRead As String = "UnRead"
            Public Shared User1 As String = "User1"
            Public Shared User2 As String = "User2"
            Public Shared User3 As String = "User3"
            Public Shared User4 As String = "User4"
            Public Shared UserCertificate As String = "UserCertificate"
            Public Shared WebPage As String = "WebPage"
            Public Shared YomiCompanyName As String = "YomiCompanyName"
            Public Shared YomiFirstName As String = "YomiFirstName"
            Public Shared YomiLastName As String = "YomiLastName"

        End Class

        ''' <summary>
        ''' German display names for the same members as Cls. ChangeLanguage never changes this
        ''' class. Several entries keep the English field name as their text.
        ''' </summary>
        Public Class Display_de

            ''' <summary>
            ''' Each value is what a German user sees for the field with the same member name in
            ''' Cls. These texts are for display only, so they may hold spaces, colons and umlauts,
            ''' which no Cls value contains.
            ''' </summary>
            Public Shared Account As String = "Konto"
            Public Shared Anniversary As String = "Jahrestag"
            Public Shared AssistantName As String = "Name Assistent"
            Public Shared AssistantTelephoneNumber As String = "Telefon Assistent"
            Public Shared BillingInformation As String = "Abrechnungsinformationen"
            Public Shared Birthday As String = "Geburtstag"
            Public Shared Body As String = "Notizen"
            Public Shared Business2TelephoneNumber As String = "Telefon geschäftlich 2"
            Public Shared BusinessAddress As String = "Adresse geschäftlich"
            ''' <summary>
            ''' Parts of a combined address take the group name as a prefix followed by a colon, so
            ''' BusinessAddressCity shows Adresse geschäftlich: Ort and the parts of one group sort
            ''' together by label.
            ''' </summary>
            Public Shared BusinessAddressCity As String = "Adresse geschäftlich: Ort"
            Public Shared BusinessAddressCountry As String = "Adresse geschäftlich: Land"
            Public Shared BusinessAddressPostalCode As String = "Adresse geschäftlich: PLZ"
            Public Shared BusinessAddressPostOfficeBox As String = "Adresse geschäftlich: Postfach"
            Public Shared BusinessAddressState As String = "Adresse geschäftlich: Region"
            Public Shared BusinessAddressStreet As String = "Adresse geschäftlich: Straße"
            Public Shared BusinessFaxNumber As String = "Fax geschäftlich"
            Public Shared BusinessHomePage As String = "Homepage geschäftlich"
            Public Shared BusinessTelephoneNumber As String = "Telefon gschäftlich"
            Public Shared CallbackTelephoneNumber As String = "Tel. für Rückmeldung"
            Public Shared CarTelephoneNumber As String = "Autotelefon"
            Public Shared Categories As String = "Kategorien"
            Public Shared Children As String = "Kinder"
            Public Shared Companies As String = "Companies"
            Public Shared CompanyMainTelephoneNumber As String = "Telefonzentrale Firma"
            Public Shared CompanyName As String = "Firma"
            Public Shared ComputerNetworkName As String = "Netzwerkname Computer"
            Public Shared CustomerID As String = "Kunden-Nr."
            Public Shared Department As String = "Abteilung"
            Public Shared Email1Address As String = "E-Mail"
            ''' <summary>
            ''' For all three e-mail slots the AddressType and DisplayName entries keep the English
            ''' field name. Only the Address entries are translated, to E-Mail, E-Mail 2 and E-Mail
            ''' 3.
            ''' </summary>
            Public Shared Email1AddressType As String = "Email1AddressType"
            Public Shared Email1DisplayName As String = "Email1DisplayName"
            Public Shared Email2Address As String = "E-Mail 2"
            Public Shared Email2AddressType As String = "Email2AddressType"
            Public Shared Email2DisplayName As String = "Email2DisplayName"
            Public Shared Email3Address As String = "E-Mail 3"
            Public Shared Email3AddressType As String = "Email3AddressType"
            Public Shared Email3DisplayName As String = "Email3DisplayName"
            Public Shared FileAs As String = "Speichern unter"
            Public Shared FirstName As String = "Vorname"
            Public Shared FTPSite As String = "FTP-Adresse"
            Public Shared FullName As String = "Name"
            Public Shared Gender As String = "Geschlecht"
            Public Shared GovernmentIDNumber As String = "Regierungs-Nr."
            Public Shared Hobby As String = "Hobbies"
            Public Shared Home2TelephoneNumber As String = "Telefon privat 2"
            Public Shared HomeAddress As String = "Adresse privat"
            Public Shared HomeAddressCity As String = "Adresse privat: Ort"
            Public Shared HomeAddressCountry As String = "Adresse privat: Land"
            Public Shared HomeAddressPostalCode As String = "Adresse privat: PLZ"
            Public Shared HomeAddressPostOfficeBox As String = "Adresse privat: Postfach"
            Public Shared HomeAddressState As String = "Adresse privat: Region"
            Public Shared HomeAddressStreet As String = "Adresse privat: Straße"
            Public Shared HomeFaxNumber As String = "Fax privat"
            Public Shared HomeTelephoneNumber As String = "Telefon privat"
            Public Shared IMAddress As String = "IM-Adresse"
            Public Shared Initials As String = "Initialen"
            Public Shared InternetFreeBusyAddress As String = "Internet Frei/Gebucht-Adresse"
            Public Shared ISDNNumber As String = "ISDN"
            Public Shared JobTitle As String = "Position"
            Public Shared Journal As String = "Journal"
            Public Shared Language As String = "Sprache"
            Public Shared LastName As String = "Nachname"
            ''' <summary>
            ''' Unlike the other three address groups, the mailing parts carry no prefix, so
            ''' MailingAddressCity shows just Ort, MailingAddressCountry just Land, and so on down
            ''' to Straße.
            ''' </summary>
            Public Shared MailingAddress As String = "Postanschrift"
            Public Shared MailingAddressCity As String = "Ort"
            Public Shared MailingAddressCountry As String = "Land"
            Public Shared MailingAddressPostalCode As String = "PLZ"
            Public Shared MailingAddressPostOfficeBox As String = "Postfach"
            Public Shared MailingAddressState As String = "Region"
            Public Shared MailingAddressStreet As String = "Straße"
            Public Shared ManagerName As String = "Vorgesetzte(r)"
            Public Shared MessageClass As String = "Nachrichtenklasse"
            Public Shared MiddleName As String = "Weitere Vornamen"
            Public Shared Mileage As String = "Reisekilometer"
            Public Shared MobileTelephoneNumber As String = "Mobiltelefon"
            Public Shared NetMeetingAlias As String = "NetMeetingAlias"
            Public Shared NetMeetingServer As String = "NetMeetingServer"
            Public Shared NickName As String = "Spitzname"
            Public Shared NoAging As String = "Keine AutoArchivierung"
            Public Shared OfficeLocation As String = "Büro"
            Public Shared OtherAddress As String = "Weitere Adresse"
            Public Shared OtherAddressCity As String = "Weitere Adresse: Ort"
            Public Shared OtherAddressCountry As String = "Weitere Adresse: Land"
            Public Shared OtherAddressPostalCode As String = "Weitere Adresse: PLZ"
            Public Shared OtherAddressPostOfficeBox As String = "Weitere Adresse: Postfach"
            Public Shared OtherAddressState As String = "Weitere Adresse: Region"
            Public Shared OtherAddressStreet As String = "Weitere Adresse: Straße"
            Public Shared OtherFaxNumber As String = "Weiteres Fax"
            Public Shared OtherTelephoneNumber As String = "Weiteres Telefon"
            Public Shared PagerNumber As String = "Pager"
            Public Shared PersonalHomePage As String = "Homepage privat"
            Public Shared PrimaryTelephoneNumber As String = "Haupttelefon"
            Public Shared Profession As String = "Beruf"
            Public Shared RadioTelephoneNumber As String = "Funkruf"
            Public Shared ReferredBy As String = "Empfohlen von"
            Public Shared Spouse As String = "Partner"
            Public Shared Subject As String = "Betreff"
            Public Shared Suffix As String = "Namenszusatz"
            Public Shared TelexNumber As String = "Telex"
            Public Shared Title As String = "Anrede"
            Public Shared TTYTDDTelephoneNumber As String = "Texttelefon"
            Public Shared UnRead As String = "Ungelesen"
            Public Shared User1 As String = "Benutzerfeld 1"
            Public Shared User2 As String = "Benutzerfeld 2"
            Public Shared User3 As String = "Benutzerfeld 3"
            Public Shared User4 As String = "Benutzerfeld 4"
            Public Shared UserCertificate As String = "Benutzerzertifikat"
            Public Shared WebPage As String = "Webseite"
            Public Shared YomiCompanyName As String = "YomiCompanyName"
            Public Shared YomiFirstName As String = "YomiFirstName"
            Public Shared YomiLastName As String = "YomiLastName"

        End Class


        ''' <summary>
        ''' Every member of Ol and its nested classes is Shared, so an instance carries no state of
        ''' its own.
        ''' </summary>
        Public Sub New()
            ' statische Klasse!
        End Sub
    End Class

    ''' <summary>
    ''' Texts for the form. The values here are German and apply only until the first ChangeLanguage
    ''' call, which sets every field in this class except Demo.
    ''' </summary>
    Public Class GUI
        ''' <summary>
        ''' The leading space keeps the marker apart from the text it is appended to.
        ''' </summary>
        Public Shared Demo As String = " (Demo)"
        ''' <summary>
        ''' Starts with a space here, but both ChangeLanguage branches assign texts without that
        ''' leading space, so the spacing where this is joined differs before and after the first
        ''' call.
        ''' </summary>
        Public Shared NFRInfo As String = " NFR-Lizenz - Nicht zum Weiterverkauf bestimmt"
        ''' <summary>
        ''' Empty until ChangeLanguage sets it to a language-specific text that still holds the
        ''' markers #1 and #2. This class never replaces those markers.
        ''' </summary>
        Public Shared LicenseInfo As String = ""
        ''' <summary>
        ''' Tab1 to Tab4 are reassigned by both branches. Tab1 and Tab4 hold the same text in both
        ''' languages, so only Tab2 and Tab3 change on a switch.
        ''' </summary>
        Public Shared Tab1 As String = "Actlook"
        Public Shared Tab2 As String = "Feld-Zuweisung"
        Public Shared Tab3 As String = "Registrierung"
        Public Shared Tab4 As String = "Information"


        ''' <summary>
        ''' The trailing space separates the text from the name appended after it.
        ''' </summary>
        Public Shared BirthdayOf As String = "Geburtstag von "
        Public Shared GroupBoxMain As String = "Outlook Kontakt Ordner wählen"
        Public Shared CheckBoxAddContacts As String = "Act! Kontakte exportieren(Empfohlen)"
        ''' <summary>
        ''' The default includes (Nur bei neuen), but the German branch of ChangeLanguage assigns a
        ''' shorter text without it, so the label changes on the first call even when German stays
        ''' selected.
        ''' </summary>
        Public Shared CheckBoxSetMarks As String = "ACT! Herkunftskennzeichen in Kontakt Detailbereich setzen (Nur bei neuen)(Empfohlen)"
        Public Shared CheckBoxAddNotes As String = "ACT! Notizen in den Kontakt Detailbereich exportieren."
        Public Shared CheckBoxAddHistory As String = "ACT! Protokolle in den Kontakt Detailbereich exportieren."
        Public Shared CheckBoxAddActivities As String = "ACT! Tätigkeiten exportieren"
        Public Shared WarningActivitiesBETA As String = "Achtung! Tätigkeiten Export befindet sich noch im BETA Stadium. Benutzung auf eigene Gefahr."
        Public Shared CheckBoxLeadingZeros As String = "Führende Nullen in Ortsvorwahlen unterdrücken"
        Public Shared CheckBoxCountryCode As String = "Ländervorwahlen unterdrücken"
        ''' <summary>
        ''' These three have no As clause, so each field is declared as Object. Both branches store
        ''' strings in them, and a reader that expects String depends on the conversion from Object.
        ''' </summary>
        Public Shared CountryCodePlus = "Ländervorwahl mit +"
        Public Shared CountryCode00 = "Ländervorwahl mit 00"
        Public Shared CountryCodeOnly = "Nur Ländervorwahl"

        ''' <summary>
        ''' The default ends in a space, but both branches assign texts without one, as they also do
        ''' for LabelHistoryDates and LabelActivityDates. After the first call, any gap before a
        ''' following date must come from where the label is shown.
        ''' </summary>
        Public Shared LabelNoteDates As String = "Notizen seit dem "
        Public Shared LabelHistoryDates As String = "Protokolle seit dem "
        Public Shared LabelActivityDates As String = "Tätigkeiten von "
        Public Shared cmdRefresh As String = "Outlook Ordner Liste aktualisieren."
        ''' <summary>
        ''' The German branch sets Abbrechen with a trailing period, so the German button text gains
        ''' a period on the first call.
        ''' </summary>
        Public Shared cmdCancel As String = "Abbrechen"
        Public Shared cmdOutlookDelete As String = "ACT! Kontakte aus Outlook Ordner löschen"
        Public Shared cmdOutlookExport As String = "ACT! nach Outlook Export starten"

        Public Shared GridOutlook As String = "Outlook Feld"
        Public Shared GridAct As String = "ACT! Feld Zuordnung"
        ''' <summary>
        ''' The English branch stores a different placeholder. Code that compares a grid cell with
        ''' the placeholder has to compare against the current field value rather than a fixed
        ''' literal, or cells filled under one language will not match after a switch.
        ''' </summary>
        Public Shared ValueNoActField As String = "{kein ACT! Feld zugeordnet}"
        Public Shared cmdFieldLoad As String = "Laden"
        Public Shared cmdFieldDefSave As String = "als Default speichern"
        Public Shared cmdFieldSave As String = "Speichern"

        ''' <summary>
        ''' Holds a CRLF, so the label needs room for two lines. Both branches replace the second
        ''' line with a text that refers to buttons below instead of icons above.
        ''' </summary>
        Public Shared LabelReg_Unregistered As String = "Unregistrierte Version" & ControlChars.CrLf & "Benutzen Sie die Icons oben um uns zu kontaktieren und sich registrieren zu lassen."
        Public Shared LabelReg_Registered As String = "Registriert für :"
        ''' <summary>
        ''' The numbered defaults hold only before the first call. Afterwards Name1 reads Name in
        ''' either language, and Name2 and Name3 are empty.
        ''' </summary>
        Public Shared LabelReg_Name1 As String = "Name 1"
        Public Shared LabelReg_Name2 As String = "Name 2"
        Public Shared LabelReg_Name3 As String = "Name 3"
        Public Shared LabelReg_KeyID As String = "Key ID"
        Public Shared cmdRegister As String = "Registrieren"

        Public Shared LabelProgramming As String = "Programmierung Jan Muster"
        Public Shared GroupBoxLanguage As String = "Sprache"
        Public Shared cmdManual As String = "Anleitung"
        Public Shared cmdUpdate As String = "Update"

        Public Shared OpenFileDialogTitle As String = "Öffne Zuweisungs-Datei ..."
        Public Shared SaveFileDialogTitle As String = "Speicher Zuweisungen in ..."
        ''' <summary>
        ''' Windows Forms file dialogs read this as description|pattern pairs. Two pairs give two
        ''' choices, .def files and all files. A text with an even count of '|' is rejected by the
        ''' dialog.
        ''' </summary>
        Public Shared FileDialogFilter As String = "Zuweisungs-Dateien|*.def|Alle Dateien|*.*"

        Public Shared Entries As String = "Einträge"
        ''' <summary>
        ''' AllContacts, CurrentLookUp, CurrentContact and Group form one set of parallel choice
        ''' labels, and both branches replace all four.
        ''' </summary>
        Public Shared AllContacts As String = "Alle Kontakte"
        Public Shared CurrentLookUp As String = "Aktuelle Suche"
        Public Shared CurrentContact As String = "Aktueller Kontakt"
        Public Shared Group As String = "Gruppe"
        Public Shared OrTheLast As String = "oder die letzten"
        ''' <summary>
        ''' Together with LabelActivityDates this names the two ends of a date range: von and bis in
        ''' German, from and to in English.
        ''' </summary>
        Public Shared ActivityEnd As String = "Tätigkeiten bis"
        Public Shared OlType As String = "Aktivitäten-Typen"
        Public Shared OlUser As String = "Aktivitäten-Benutzer"
        ''' <summary>
        ''' OlTask, OlCalendar and OlNone are three parallel choice labels, and OlNone becomes None
        ''' in English.
        ''' </summary>
        Public Shared OlTask As String = "Aufgabe"
        Public Shared OlCalendar As String = "Kalender"
        Public Shared OlNone As String = "Kein"
        Public Shared AddBirthdayToDo As String = "Kontakt Geburtstag als Tätigkeit anlegen"
        ''' <summary>
        ''' Neither FromActivity nor DaysInTheFuture carries a leading or trailing space, unlike the
        ''' HintMsg fragments, so a day count placed between them needs its own spacing.
        ''' </summary>
        Public Shared FromActivity As String = "oder vom aktuellen Datum bis"
        Public Shared DaysInTheFuture As String = "Tage in die Zukunft"
    End Class

    ''' <summary>
    ''' Status-line texts, switched by ChangeLanguage.
    ''' </summary>
    Public Class StatusMsg
        ''' <summary>
        ''' Each default here equals the text the German branch assigns, so German status texts read
        ''' the same before and after the first call.
        ''' </summary>
        Public Shared RemoveOldActivities As String = "Alte Act-Aktivitäten entfernen."
        Public Shared ReadExistingContacts As String = "Existierende Act Kontakte einlesen."
        Public Shared InStandBy As String = "In Bereitschaft."

        Public Shared TransferActData As String = "Act Daten werden übertragen."
    End Class

    ''' <summary>
    ''' Fragments with leading and trailing spaces so numbers can sit between them. For example,
    ''' Done &amp; 3 &amp; Done2 &amp; 2 &amp; Done3 gives "Fertig. 3 Kontakte upgedated und 2
    ''' Kontakte neu angelegt. ".
    ''' </summary>
    Public Class HintMsg
        ''' <summary>
        ''' Has a leading space, so a count goes straight in front. For example, 5 &amp; Deleted
        ''' gives "5 Sätze gelöscht.".
        ''' </summary>
        Public Shared Deleted As String = " Sätze gelöscht."
        ''' <summary>
        ''' Ends with a space so a further sentence can be appended directly.
        ''' </summary>
        Public Shared Break As String = "Operation abgebrochen. "
        Public Shared Done As String = "Fertig. "
        Public Shared Done2 As String = " Kontakte upgedated und "
        Public Shared Done3 As String = " Kontakte neu angelegt. "
        ''' <summary>
        ''' Shares its name with ErrorMsg.LoadOutlookContacts. Only the class qualifier decides
        ''' whether the progress text or the error text is used.
        ''' </summary>
        Public Shared LoadOutlookContacts As String = "Lade Outlook Kontakt-Ordner...."
        ''' <summary>
        ''' Has a leading space and no trailing one, so it fits after Done3 with a count in between.
        ''' For example, Done3 &amp; 4 &amp; Done4 ends in "neu angelegt. 4 Tätigkeiten angelegt.".
        ''' </summary>
        Public Shared Done4 As String = " Tätigkeiten angelegt."

    End Class

    ''' <summary>
    ''' Confirmation questions. DelCancel and DelCancel2 enclose a count. For example, DelCancel
    ''' &amp; 12 &amp; DelCancel2 ends in "Es sind bereits 12 gelöscht worden." in German.
    ''' </summary>
    Public Class Request
        ''' <summary>
        ''' The CRLF moves the count onto a second line, so in German the question stands alone on
        ''' the first line and the count sentence follows below it.
        ''' </summary>
        Public Shared DelCancel As String = "Möchten Sie den Lösch Vorgang wirklich abbrechen?" & ControlChars.CrLf & "Es sind bereits "
        Public Shared DelCancel2 As String = " gelöscht worden."
        Public Shared Delete As String = "Möchten Sie wirklich alle aus ACT! exportierte Kontakte in dem gewählten Outlook Ordner löschen?"
        Public Shared SaveAsDefault As String = "Als Standard Definition speichern?"
        Public Shared TransCancel As String = "Möchten Sie den Vorgang wirklich abbrechen?"
        Public Shared UpdateContinue As String = "Nach dem Start des Online-Update Programms wird ACTlook geschlossen. Trotzdem weiter?"
    End Class

    ''' <summary>
    ''' Error texts, switched by ChangeLanguage.
    ''' </summary>
    Public Class ErrorMsg
        ''' <summary>
        ''' CantOpenUpdateExe and NoUpdateExe are separate texts, and only the second names the file
        ''' Update.exe, which it does literally in both languages.
        ''' </summary>
        Public Shared CantOpenUpdateExe As String = "Konnte Online-Update Programm nicht öffnen."
        Public Shared Export As String = "Beim Adress Export ist ein Fehler aufgetreten."
        Public Shared LoadActLookLinks As String = "Beim öffnen der ActLook Link Datei ist ein Fehler aufgetreten."
        Public Shared LoadOutlookContacts As String = "Beim auslesen der Outlook Ordner Informationen ist ein Fehler aufgetreten."
        Public Shared NoFolderChoosen As String = "Bitte wählen Sie erst einen Outlook Kontakt Ordner aus."
        ''' <summary>
        ''' Two lines joined by a CRLF, and the English branch keeps the same two-line layout.
        ''' </summary>
        Public Shared NoOutlookFolder As String = "Kein Outlook Kontakt Ordner gefunden." & ControlChars.CrLf & "Bitte nicht vergessen Outlook auch zu starten."
        Public Shared NoUpdateExe As String = "Update.exe nicht vorhanden."
        Public Shared OutlookDelete As String = "Fehler beim Löschen der Sätze im angegebenen Outlook Ordner. Möglicherweise konnten ein paar Sätze nicht entfernt werden."
        Public Shared SaveActLookLinks As String = "Beim Speichern der ActLook Link Datei ist ein Fehler aufgetreten."

    End Class

    ''' <summary>
    ''' Upper bound 103, so there are 104 entries with indices 0 to 103. Before the first
    ''' ChangeLanguage call every entry is Nothing. After a call, only the indices that the chosen
    ''' language assigns hold text and all others are String.Empty.
    ''' </summary>
    Public Shared ActNoteDescriptions(103) As String

    ''' <summary>
    ''' Sets every language-dependent text in AppStr for one language. Any strID that starts with
    ''' Language.Deutsch selects German. "-" follows the system culture, and anything else selects
    ''' English. A strID of Nothing passes the "-" test and then throws a NullReferenceException at
    ''' StartsWith, after the descriptions have already been cleared.
    ''' </summary>
    Public Shared Sub ChangeLanguage(ByVal strID As String)
        ' Declared before the loop and reused as the For control variable. After the loop it is
        ' one past the upper bound, 104 with the current array, and it is not read again.
        Dim idx As Integer
        ' Clears all descriptions first, so no text from the previous language survives at an
        ' index the new language leaves unset. The bounds are read from the array, so resizing it
        ' needs no change here.
        For idx = ActNoteDescriptions.GetLowerBound(0) To ActNoteDescriptions.GetUpperBound(0)
            ' String.Empty rather than Nothing, so after any call every slot has Length 0 and can
            ' be concatenated or compared without a null check.
            ActNoteDescriptions(idx) = String.Empty
        Next idx

        ' "-" is the initial Language.ID, so passing the current ID before any choice falls back
        ' to the system language.
        If strID = "-" Then
            ' The culture's two-letter code is compared case-insensitively. For example, de-DE,
            ' de-AT and de-CH all yield "de" and select German. Every other culture selects
            ' English.
            If String.Compare(System.Globalization.CultureInfo.CurrentCulture.TwoLetterISOLanguageName, "de", True) = 0 Then
                ' Written back into strID so that the single StartsWith test below handles both an
                ' explicit choice and one taken from the culture.
                strID = Language.Deutsch
            Else
                ' With the texts set in Language, English does not start with Deutsch, so this
                ' value takes the Else branch below.
                strID = Language.English
            End If
        End If

        ' Case-sensitive prefix test, so "Deutsch (DE)" selects German but "deutsch" and an empty
        ' string fall through to English.
        If strID.StartsWith(Language.Deutsch) Then
            ' ID is normalised to the exact Deutsch text even when strID only starts with it. For
            ' example, "Deutsch (DE)" is stored as "Deutsch".
            Language.ID = Language.Deutsch
            ' Strings are immutable, so texts already built with the previous mark keep it. Only
            ' values read after this line carry the German mark.
            Logic.BodyMark = Logic.BodyMark_de
            ' Same markers as the English text, with #2 in front of #1 here.
            GUI.LicenseInfo = " - [Lizenziert für '#2' / #1 lizenzierte(r) Benutzer]"

            GUI.NFRInfo = "NFR-Lizenz - Nicht zum Weiterverkauf bestimmt (nur zu Testzwecken)"
            GUI.Tab1 = "Actlook"
            GUI.Tab2 = "Feld-Zuweisung"
            GUI.Tab3 = "Registrierung"
            GUI.Tab4 = "Information"


            GUI.BirthdayOf = "Geburtstag von "
            GUI.GroupBoxMain = "Outlook Kontakt Ordner wählen"
            GUI.CheckBoxAddContacts = "Act! Kontakte exportieren(Empfohlen)"
            GUI.CheckBoxSetMarks = "ACT! Herkunftskennzeichen in Kontakt Detailbereich setzen (Empfohlen)"
            GUI.CheckBoxAddNotes = "ACT! Notizen in den Kontakt Detailbereich exportieren."
            GUI.CheckBoxAddHistory = "ACT! Protokolle in den Kontakt Detailbereich exportieren."
            GUI.CheckBoxAddActivities = "ACT! Tätigkeiten exportieren"
            GUI.CheckBoxLeadingZeros = "Führende Nullen in Ortsvorwahlen unterdrücken"
            GUI.CheckBoxCountryCode = "Ländervorwahlen unterdrücken"
            GUI.WarningActivitiesBETA = "Achtung! Tätigkeiten Export befindet sich noch im BETA Stadium. Benutzung auf eigene Gefahr."

            GUI.LabelNoteDates = "Notizen seit dem"
            GUI.LabelHistoryDates = "Protokolle seit dem"
            GUI.LabelActivityDates = "Tätigkeiten von"
            GUI.cmdRefresh = "Outlook Ordner Liste aktualisieren."
            GUI.cmdCancel = "Abbrechen."
            GUI.cmdOutlookDelete = "ACT! Kontakte aus Outlook Ordner löschen"
            GUI.cmdOutlookExport = "ACT! nach Outlook Export starten"

            GUI.GridOutlook = "Outlook Feld"
            GUI.GridAct = "ACT! Feld Zuordnung"
            GUI.ValueNoActField = "{kein ACT! Feld zugeordnet}"
            GUI.cmdFieldLoad = "Laden"
            GUI.cmdFieldDefSave = "Als Default speichern"
            GUI.cmdFieldSave = "Speichern"

            GUI.LabelReg_Unregistered = "Unregistrierte Version" & ControlChars.CrLf & "Benutzen Sie die unteren Buttons um uns zu kontaktieren und sich registrieren zu lassen."
            GUI.LabelReg_Registered = "Das Programm ist registriert für :"
            GUI.LabelReg_Name1 = "Name"
            ' Empty text rather than Nothing, so the Name 2 and Name 3 labels show blank but still
            ' hold a string.
            GUI.LabelReg_Name2 = ""
            GUI.LabelReg_Name3 = ""
            GUI.LabelReg_KeyID = "Lizenz"
            GUI.cmdRegister = "Registrieren"

            GUI.LabelProgramming = "Programmierung Jan Muster"
            GUI.GroupBoxLanguage = "Sprache"
            GUI.cmdManual = "Anleitung"
            GUI.cmdUpdate = "Update"

            GUI.OpenFileDialogTitle = "Öffne Zuweisungs-Datei ..."
            GUI.SaveFileDialogTitle = "Speicher Zuweisungen in ..."
            ' Only the descriptions are translated. The *.def and *.* patterns stay in the same
            ' positions in both branches, so a one-based filter index of 1 picks .def files and 2
            ' picks all files in either language.
            GUI.FileDialogFilter = "Zuweisungs-Dateien|*.def|Alle Dateien|*.*"

            GUI.Entries = "Einträge"
            GUI.AllContacts = "Alle Kontakte"
            GUI.CurrentLookUp = "Aktuelle Suche"
            GUI.CurrentContact = "Aktueller Kontakt"
            GUI.Group = "Gruppe"
            GUI.OrTheLast = "oder die letzten"
            GUI.ActivityEnd = "Tätigkeiten bis"
            GUI.OlType = "Aktivitäten-Typen"
            GUI.OlUser = "Aktivitäten-Benutzer"
            GUI.OlTask = "Aufgabe"
            GUI.OlCalendar = "Kalender"
            GUI.OlNone = "Kein"
            GUI.AddBirthdayToDo = "Kontakt Geburtstag als Tätigkeit anlegen"

            ' The German branch sets the country-code texts after the other GUI labels, and the
            ' English branch sets them right after the check boxes. Each line writes only its own
            ' field, so the order has no effect.
            GUI.CountryCodePlus = "Ländervorwahl mit +"
            GUI.CountryCode00 = "Ländervorwahl mit 00"
            GUI.CountryCodeOnly = "Nur Ländervorwahl"


            ' Same values as the HintMsg defaults, so German hint texts read the same before and
            ' after the first call. A change to one of them has to be made both here and in
            ' HintMsg.
            HintMsg.Deleted = " Sätze gelöscht."
            HintMsg.Break = "Operation abgebrochen. "
            HintMsg.Done = "Fertig. "
            HintMsg.Done2 = " Kontakte upgedated und "
            HintMsg.Done3 = " Kontakte neu angelegt. "
            HintMsg.LoadOutlookContacts = "Lade Outlook Kontakt-Ordner...."
            HintMsg.Done4 = " Tätigkeiten angelegt."

            ' Keeps the lead-in Es sind bereits at the end of the second line, and the count then
            ' follows it. The English text has no such lead-in.
            Request.DelCancel = "Möchten Sie den Lösch Vorgang wirklich abbrechen?" & ControlChars.CrLf & "Es sind bereits "
            Request.DelCancel2 = " gelöscht worden."
            Request.Delete = "Möchten Sie wirklich alle aus ACT! exportierte Kontakte in dem gewählten Outlook Ordner löschen?"
            Request.SaveAsDefault = "Als Standard Definition speichern?"
            Request.TransCancel = "Möchten Sie den Vorgang wirklich abbrechen?"
            Request.UpdateContinue = "Nach dem Start des Online-Update Programms wird ACTlook geschlossen. Trotzdem weiter?"

            ' Each of these rewrites a German default. LoadActLookLinks, for example, changes
            ' öffnen to Öffnen, so the displayed text can change slightly on the first call.
            ErrorMsg.CantOpenUpdateExe = "Konnte Online-Update Programm nicht öffnen."
            ErrorMsg.Export = "Beim Adress Export ist ein Fehler aufgetreten."
            ErrorMsg.LoadActLookLinks = "Beim Öffnen der ActLook Link Datei ist ein Fehler aufgetreten."
            ErrorMsg.LoadOutlookContacts = "Beim auslesen der Outlook Ordner Informationen ist ein Fehler aufgetreten."
            ErrorMsg.NoFolderChoosen = "Bitte wählen Sie erst einen Outlook Kontakt Ordner aus."
            ErrorMsg.NoOutlookFolder = "Kein Outlook Kontakt Ordner gefunden." & ControlChars.CrLf & "Bitte nicht vergessen Outlook auch zu starten."
            ErrorMsg.NoUpdateExe = "Update.exe nicht vorhanden."
            ErrorMsg.OutlookDelete = "Fehler beim Löschen der Sätze im angegebenen Outlook Ordner. Möglichweise konnten ein paar Sätze nicht entfernt werden."
            ErrorMsg.SaveActLookLinks = "Beim Speichern der ActLook Link Datei ist ein Fehler aufgetreten."


            ' Every eNoteLookup value used as an index must lie within 0 to 103, or the assignment
            ' throws an IndexOutOfRangeException.
            ActNoteDescriptions(eNoteLookup.eCallAttempted) = "Anruf versucht"
            ' Each index is an eNoteLookup member, so the slot written depends on that member's
            ' numeric value. If two members shared a value, the later line would win.
            ActNoteDescriptions(eNoteLookup.eCallCompleted) = "Anruf abgeschlossen"
            ActNoteDescriptions(eNoteLookup.eCallReceived) = "Anruf erhalten"
            ActNoteDescriptions(eNoteLookup.eFieldChanged) = "Feld geändert"
            ActNoteDescriptions(eNoteLookup.eLookedUp) = "Zugriff"
            ActNoteDescriptions(eNoteLookup.eSentLetter) = "Versendeter Brief"
            ActNoteDescriptions(eNoteLookup.eMeetingHeld) = "Besprechung abgehalten"
            ActNoteDescriptions(eNoteLookup.eMeetingNotHeld) = "Besprechung nicht abgehalten"
            ActNoteDescriptions(eNoteLookup.eToDoDone) = "Erledigt"
            ActNoteDescriptions(eNoteLookup.eToDoNotDone) = "Nicht erledigt"
            ActNoteDescriptions(eNoteLookup.eTimer) = "Timer"
            ActNoteDescriptions(eNoteLookup.eCallErased) = "Anruf gelöscht"
            ActNoteDescriptions(eNoteLookup.eContactDeleted) = "Kontakt gelöscht"
            ActNoteDescriptions(eNoteLookup.eContactChanged) = "Kontakt geändert"
            ActNoteDescriptions(eNoteLookup.eActivityChanged) = "Aktivität geändert"
            ActNoteDescriptions(eNoteLookup.eActivityDeleted) = "Aktivität gelöscht"
            ActNoteDescriptions(eNoteLookup.eSentEmail) = "E-Mail versandt"
            ActNoteDescriptions(eNoteLookup.eLeftMessage) = "Nachricht hinterlassen"
            ActNoteDescriptions(eNoteLookup.eFaxSent) = "Fax versendet"
            ActNoteDescriptions(eNoteLookup.eSentSync) = "Gesendete Synchronisation"
            ActNoteDescriptions(eNoteLookup.eReceivedSync) = "Empfangene Synchronisation"
            ActNoteDescriptions(eNoteLookup.eReplaceFieldLog) = "Feld Log ersetzt"
            ActNoteDescriptions(eNoteLookup.eToDoErased) = "Erledigung gelöscht"
            ActNoteDescriptions(eNoteLookup.eMeetingErased) = "Besprechung gelöscht"
            ActNoteDescriptions(eNoteLookup.eError) = "Fehler"
            ActNoteDescriptions(eNoteLookup.eWonSale) = "Gewonnen"
            ActNoteDescriptions(eNoteLookup.eLostSale) = "Verloren"
            ' The three InLayout descriptions are single nouns (Notiz, Anlage and E-Mail), shorter
            ' than the event-style texts above them.
            ActNoteDescriptions(eNoteLookup.eNoteInLayout) = "Notiz"
            ActNoteDescriptions(eNoteLookup.eAttachmentInLayout) = "Anlage"
            ActNoteDescriptions(eNoteLookup.eEmailInLayout) = "E-Mail"

            ' Plain concatenation with no separator added, so Path.App must already end with a
            ' directory separator. With App still empty, the result is just the file name,
            ' relative to the current directory.
            Path.Manual = Path.App & "Anleitung.pdf"
            ' Repeats the StatusMsg defaults exactly, so a change to a German status text has to
            ' be made both here and in StatusMsg.
            StatusMsg.RemoveOldActivities = "Alte Act-Aktivitäten entfernen."
            StatusMsg.ReadExistingContacts = "Existierende Act Kontakte einlesen."
            StatusMsg.InStandBy = "In Bereitschaft."

            StatusMsg.TransferActData = "Act Daten werden übertragen."


            ' Set last in the branch. Nothing in this method reads them, so their position after
            ' Path.Manual has no effect.
            GUI.FromActivity = "oder vom aktuellen Datum bis"
            GUI.DaysInTheFuture = "Tage in die Zukunft"

        Else
            ' Fallback for every ID that does not start with Deutsch, including "English" and any
            ' unknown text.
            Language.ID = Language.English
            Logic.BodyMark = Logic.BodyMark_en
            GUI.Tab1 = "Actlook"
            GUI.Tab2 = "Field Links"
            GUI.Tab3 = "Registration"
            GUI.Tab4 = "Information"

            GUI.NFRInfo = "NFR-License - Is not for resale(only for test)"
            ' The two languages order #1 and #2 differently, so whatever fills the markers must
            ' replace each one by its text, for example Replace("#1", "3") and then Replace("#2",
            ' name), rather than by position.
            GUI.LicenseInfo = " - [Licensed to '#2' / #1 licensed user(s)]"
            GUI.BirthdayOf = "Birthday of "
            GUI.GroupBoxMain = "Choose Outlook contact folder"
            GUI.CheckBoxAddContacts = "Export ACT! contacts (recommended)"
            GUI.CheckBoxSetMarks = "Set ACT! mark in contact detailbody (recommended)"
            GUI.CheckBoxAddNotes = "Export ACT! notes into the contact detailbody"
            GUI.CheckBoxAddHistory = "Export ACT! histories into the contact detailbody"
            GUI.CheckBoxAddActivities = "Export ACT! activities"
            GUI.WarningActivitiesBETA = "Attention! Activities export is in BETA state. Use at your own risk."
            GUI.CheckBoxLeadingZeros = "Suppress leading zeros in phone area codes"
            GUI.CheckBoxCountryCode = "Suppress countrycodes"
            GUI.CountryCodePlus = "Countrycode with +"
            GUI.CountryCode00 = "Countrycode with 00"
            GUI.CountryCodeOnly = "Only Countrycode"

            GUI.LabelNoteDates = "Export notes since"
            GUI.LabelHistoryDates = "Export histories since"
            GUI.LabelActivityDates = "Export activities from"
            GUI.cmdRefresh = "Refresh Outlook folder list"
            GUI.cmdCancel = "Cancel"
            GUI.cmdOutlookDelete = "Delete all ACT! contacts in this Outlook folder"
            GUI.cmdOutlookExport = "Start ACT! to Outlook Export"

            GUI.GridOutlook = "Outlook field"
            GUI.GridAct = "ACT! field link"
            GUI.ValueNoActField = "{not assigned to ACT!}"
            GUI.cmdFieldLoad = "Load"
            GUI.cmdFieldDefSave = "Save as default"
            GUI.cmdFieldSave = "Save as"

            ' Its second line, like the German branch, points to buttons below rather than the
            ' icons named in the class default.
            GUI.LabelReg_Unregistered = "Unregistered version" & ControlChars.CrLf & "Use the buttons below to contact and register."
            GUI.LabelReg_Registered = "This Application is registered for :"
            GUI.LabelReg_Name1 = "Name"
            GUI.LabelReg_Name2 = ""
            GUI.LabelReg_Name3 = ""
            GUI.LabelReg_KeyID = "License"
            GUI.cmdRegister = "Register"

            GUI.LabelProgramming = "Programming Jan Muster"
            GUI.GroupBoxLanguage = "Language"
            GUI.cmdManual = "Manual"
            GUI.cmdUpdate = "Update"

            GUI.OpenFileDialogTitle = "Open link-file ..."
            GUI.SaveFileDialogTitle = "Save links as ..."
            GUI.FileDialogFilter = "Mapping-file|*.def|All files|*.*"

            GUI.Entries = "Entries"
            GUI.AllContacts = "All contacts"
            GUI.CurrentLookUp = "Current Lookup"
            GUI.CurrentContact = "Current contact"
            GUI.Group = "Group"
            GUI.OrTheLast = "or the last"
            GUI.ActivityEnd = "Activities to"
            GUI.OlType = "Activity Types"
            GUI.OlUser = "Activity Users"
            GUI.OlTask = "Task"
            GUI.OlCalendar = "Calendar"
            GUI.OlNone = "None"
            GUI.AddBirthdayToDo = "Add contact birthday activity"

            ' Keeps the leading space of the German text, so the join with a count in front works
            ' the same way in both languages.
            HintMsg.Deleted = " records deleted."
            HintMsg.Break = "Operation aborded. "
            HintMsg.Done = "Finished. "
            HintMsg.Done2 = " contacts updated and "
            ' Done2 and Done3 keep the same outer spaces as in German, so Done & 3 & Done2 & 2 &
            ' Done3 gives "Finished. 3 contacts updated and 2 contacts added. " here.
            HintMsg.Done3 = " contacts added. "
            HintMsg.Done4 = " activities added."
            HintMsg.LoadOutlookContacts = "Loading Outlook contact folders...."

            ' Ends right after the CRLF with no lead-in, so the count starts the second line.
            ' DelCancel & 12 & DelCancel2 gives a second line reading "12 records have already
            ' been deleted.".
            Request.DelCancel = "Do you really want to stop to delete ACT! exported contacts?" & ControlChars.CrLf
            Request.DelCancel2 = " records have already been deleted."
            Request.Delete = "Are you sure you want to delete all from ACT! exported contacts in the chosen Outlook folder?"
            Request.SaveAsDefault = "Save as default?"
            Request.TransCancel = "Do you really want to stop to add ACT! contacts to Outlook?"
            Request.UpdateContinue = "After starting the online-update program ACTlook will be closed. Proceed?"

            ErrorMsg.CantOpenUpdateExe = "Cannot open online-update programm."
            ErrorMsg.Export = "An error occurs while exporting the addresses."
            ErrorMsg.LoadActLookLinks = "An error occurs while opening the ActLook-Link file."
            ErrorMsg.LoadOutlookContacts = "An error occurs while reading the Outlook folder informations."
            ErrorMsg.NoFolderChoosen = "Please choose an Outlook contact folder first."
            ErrorMsg.NoOutlookFolder = "No Outlook contact folder found." & ControlChars.CrLf & "Please start Outlook, if you have not already."
            ErrorMsg.NoUpdateExe = "Update.exe not found."
            ErrorMsg.OutlookDelete = "An error occurs while deleting the records in the chosen Outlook folder. Maybe som records could not be removed."
            ErrorMsg.SaveActLookLinks = "An error occurs while saving the ActLook-Link file."


            ' Fills the same indices as the German branch. An index set in one branch but not the
            ' other stays empty after switching to the other language.
            ActNoteDescriptions(eNoteLookup.eCallAttempted) = "Call attempted"
            ActNoteDescriptions(eNoteLookup.eCallCompleted) = "Call completed"
            ActNoteDescriptions(eNoteLookup.eCallReceived) = "Call received"
            ActNoteDescriptions(eNoteLookup.eFieldChanged) = "Field changed"
            ActNoteDescriptions(eNoteLookup.eLookedUp) = "Access"
            ActNoteDescriptions(eNoteLookup.eSentLetter) = "Letter sent"
            ActNoteDescriptions(eNoteLookup.eMeetingHeld) = "Meeting held"
            ActNoteDescriptions(eNoteLookup.eMeetingNotHeld) = "Meeting not held"
            ActNoteDescriptions(eNoteLookup.eToDoDone) = "To-do done"
            ActNoteDescriptions(eNoteLookup.eToDoNotDone) = "To-do not done"
            ActNoteDescriptions(eNoteLookup.eTimer) = "Timer"
            ActNoteDescriptions(eNoteLookup.eCallErased) = "Call erased"
            ActNoteDescriptions(eNoteLookup.eContactDeleted) = "Contact deleted"
            ' eContactChanged, eActivityChanged and eActivityDeleted get verb-first texts here
            ' (Update contact, Update activity and Delete activity), where the German branch uses
            ' participle forms.
            ActNoteDescriptions(eNoteLookup.eContactChanged) = "Update contact"
            ActNoteDescriptions(eNoteLookup.eActivityChanged) = "Update activity"
            ActNoteDescriptions(eNoteLookup.eActivityDeleted) = "Delete activity"
            ActNoteDescriptions(eNoteLookup.eSentEmail) = "E-mail sent"
            ActNoteDescriptions(eNoteLookup.eLeftMessage) = "Call left message"
            ActNoteDescriptions(eNoteLookup.eFaxSent) = "Fax sent"
            ActNoteDescriptions(eNoteLookup.eSentSync) = "Sent sync"
            ActNoteDescriptions(eNoteLookup.eReceivedSync) = "Received sync"
            ActNoteDescriptions(eNoteLookup.eReplaceFieldLog) = "Replace fields log"
            ActNoteDescriptions(eNoteLookup.eToDoErased) = "To-do erased"
            ActNoteDescriptions(eNoteLookup.eMeetingErased) = "Meeting erased"
            ActNoteDescriptions(eNoteLookup.eError) = "Error"
            ActNoteDescriptions(eNoteLookup.eWonSale) = "Closed/Won sale"
            ActNoteDescriptions(eNoteLookup.eLostSale) = "Lost sale"
            ActNoteDescriptions(eNoteLookup.eNoteInLayout) = "Note"
            ActNoteDescriptions(eNoteLookup.eAttachmentInLayout) = "Attachment"
            ' With this line both branches have written the same 30 assignments, from
            ' eCallAttempted through eEmailInLayout. Every other slot keeps String.Empty from the
            ' clearing loop.
            ActNoteDescriptions(eNoteLookup.eEmailInLayout) = "E-mail"


            ' Same rule as the German manual path. Path.App must already be set and end with a
            ' separator.
            Path.Manual = Path.App & "Manual.pdf"
            ' Unlike the German status texts, the English ones differ from the StatusMsg defaults,
            ' so status lines change text on the first call that selects English.
            StatusMsg.RemoveOldActivities = "Remove old Act activties."
            StatusMsg.ReadExistingContacts = "Reading existing contact data."
            StatusMsg.InStandBy = "In standby."

            StatusMsg.TransferActData = "Transfer Act data."


            ' Set last in both branches. Any new language-dependent field needs a line in each
            ' branch, because nothing resets these fields, so switching languages would otherwise
            ' leave the previous language's text in it.
            GUI.FromActivity = "or from the current date until"
            GUI.DaysInTheFuture = "days in the future"
        End If

    End Sub
End Class
