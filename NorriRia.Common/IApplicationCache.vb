''' <summary>
''' Contract for a string cache keyed by URL. Entries can be added with optional overwrite or an
''' expiry time, removed all at once, by key list, by key prefix or per data seller, and saved to or
''' loaded from a file.
''' </summary>
Public Interface IApplicationCache

	Sub Add(ByVal url As String, ByVal data As String, Optional ByVal shouldOverwrite As Boolean = True)
	Sub Add(ByVal url As String, ByVal data As String, ByVal expireTime As DateTime)
	Sub Clear()
	Sub ClearDatasellerKeys(ByVal datasellerShortName As String)
	Sub ClearFile()
	Sub ClearKeys(ByVal ParamArray keys As String())
	Sub ClearKeysStartingWith(ByVal pattern As String)
	Function GetCacheValue(ByVal key As String) As String
	Function GetDatasellerKey(ByVal datasellerShortName As String, ByVal symbol As String, ByVal metric As String) As Object
	Sub LoadFromFile()
	Sub SaveToFile()
	Function ShowContents() As Hashtable

End Interface
