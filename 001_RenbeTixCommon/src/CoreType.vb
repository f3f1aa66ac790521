Imports System.Windows.Forms

''' <summary>
''' A structure, so assigning it copies; setting a field on a copy leaves the original unchanged.
''' </summary>
Public Structure CoreType
  ' The application object. Where everything useful ends up.

  Public Pg As cProgram
  '      Company in program
  Public Co As RenbeTix.Company.cCo
  '       Windows form in program
  Public fPrimary As Form
  '     A list of most recently opened windows
  Public FormStack As cFormStack
  '     The logged in user
  Public User As cUser
  '      The logged in user's permissions
  Public Permissions As cPermissions
  '      The database connection string
  Public DC As String
End Structure
