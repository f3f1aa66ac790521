''' <summary>
''' Date format codes of the custom export's "Date Format" setting, stored as text ("1" is the
''' default, MM/dd/yyyy).
''' </summary>
Public Enum DateFormat As Integer
  MMddyyyy = 1
  MMddyy = 2
  MMdashDDdashYYYY = 3
End Enum
