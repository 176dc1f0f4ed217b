''' <summary>
''' Holds one application entry: its name, category, title, description, price, info link, purchase
''' and install flags, and download address. All are set at once by the constructor and stay public.
''' </summary>
Public Class SoftItem
    Public appName As String = ""
    Public appIsInner As Boolean = False
    Public appClass As String = ""
    Public appTitle As String = ""
    Public appInfo As String = ""
    ''' <summary>
    ''' The value -1 applies only before the constructor overwrites it with _appGold.
    ''' </summary>
    Public appGold As Double = -1
    Public appInfoLink As String = ""
    Public appIsBuyed As Boolean = False
    Public appIsInstalled As Boolean = False
    Public downloadUrl As String = ""
    Public Sub New(_appName As String, _appIsInner As Boolean, _appClass As String, _appTitle As String, _appInfo As String, _appGold As Double, _appInfoLink As String, _appIsBuyed As Boolean, _appIsInstalled As Boolean, _downloadUrl As String)
        appName = _appName
        appIsInner = _appIsInner
        appClass = _appClass
        appTitle = _appTitle
        appInfo = _appInfo
        appGold = _appGold
        appInfoLink = _appInfoLink
        appIsBuyed = _appIsBuyed
        appIsInstalled = _appIsInstalled
        downloadUrl = _downloadUrl
    End Sub
End Class
