' Declares the service contract that clients call for accounts, contacts, profile edits and
' messaging. Apart from ClearDatabase and GetDatabase, every member takes a user name, and most
' report the outcome as a Boolean. Data returns as LetterReceive for messages, Buddy for profile
' snapshots, and untyped ArrayList for lists.
Imports System.Runtime.Remoting
Public Interface IServer
    Function SignUp(ByVal UserName As String, ByVal Password As String) As Boolean
    Function ChangePassword(ByVal UserName As String, ByVal CurrentPassword As String, ByVal NewPassword As String) As Boolean
    Function SignIn(ByVal UserName As String, ByVal Password As String, ByVal Visible As Boolean) As Boolean
    Function SignOut(ByVal Username As String) As Boolean
    Function IsVisible(ByVal UserName As String) As Boolean
    Function AddContact(ByVal UserName As String, ByVal Contact As String) As Boolean
    Function RemoveContact(ByVal UserName As String, ByVal Contact As String) As Boolean
    ''' <summary>
    ''' The return type does not state what kind of element the list holds.
    ''' </summary>
    Function GetContacts(ByVal UserName As String) As ArrayList
    Function ClearDatabase() As Boolean
    Function Send(ByVal from As String, ByVal [to] As String, ByVal Message As String) As Boolean
    ''' <summary>
    ''' This returns one LetterReceive per call, while ReceiveOffline returns a list whose element
    ''' type is not declared.
    ''' </summary>
    Function Receive([to] As String) As LetterReceive
    Function ReceiveOffline(ByVal [to] As String) As ArrayList
    Function ContactInformation(ByVal UserName As String) As Buddy
    Function DeleteContact(ByVal UserName As String) As Boolean
    Function ChangeDisplayName(ByVal UserName As String, ByVal DisplayName As String) As Boolean
    Function ChangeStatus(ByVal UserName As String, ByVal Status As String) As Boolean
    Function ChangeAvailbility(ByVal UserName As String, ByVal Availbility As String) As Boolean
    Function ChangeDisplayImage(ByVal UserName As String, ByVal Image As Byte()) As Boolean
    Function SendBuzz(ByVal UserName As String, ByVal ToUserName As String) As Boolean
    Function GetDatabase() As ArrayList
End Interface
