''' <summary>
''' Plain enumerations with no explicit values, so each member takes its place from zero (enumPath
''' runs Attachments 0 to PAD 6), and reordering or inserting members shifts every later value.
''' </summary>
Public Enum enumPath
	Attachments
	Backup
	Layouts
	Queries
	Reports
	Templates
	PAD
End Enum

Public Enum enumNames
	ContactDetailView
	ContactDetailToolBar
	ContactListView
	ContactListToolBar
	GroupDetailView
	GroupDetailToolBar
	GroupListView
	GroupListToolBar
	CompanyDetailView
	CompanyDetailToolBar
	CompanyListView
	CompanyListToolBar
	OpportunityListView
	OpportunityView
	TaskView
	CalendarView
End Enum

Public Enum enumActVersion
	German
	US
	Dutch
	French
	Spanish
End Enum

''' <summary>
''' Counting from eCallAttempted at zero, eError is 24 and eEmailInLayout is 29.
''' </summary>
Public Enum eNoteLookup
	eCallAttempted
	eCallCompleted
	eCallReceived
	eFieldChanged
	eLookedUp
	eSentLetter
	eMeetingHeld
	eMeetingNotHeld
	eToDoDone
	eToDoNotDone
	eTimer
	eCallErased
	eContactDeleted
	eContactChanged
	eActivityChanged
	eActivityDeleted
	eSentEmail
	eLeftMessage
	eFaxSent
	eSentSync
	eReceivedSync
	eReplaceFieldLog
	eToDoErased
	eMeetingErased
	eError
	eWonSale
	eLostSale
	eNoteInLayout
	eAttachmentInLayout
	eEmailInLayout
End Enum
