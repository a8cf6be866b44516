' Contract for storing and fetching a user's password in cloud storage by email.
Namespace NorriRia.Common.CloudStorage
	Public Interface IPasswordStorage

		Sub StoreUserPasswordToCloud(userEmail As String, password As String)

		Function GetUserPasswordFromCloud(userEmail As String) As String

	End Interface
End Namespace
