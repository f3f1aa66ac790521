''' <summary>
''' Enumerations of the calendar. The project imports this class, so cGenB reads Month.Jan
''' unqualified; other parts that call the Month() function do not import it.
''' </summary>
Public Class cEnumT

  ''' <summary>
  ''' Jan is 1 through Dec 12, the numbers DateAndTime.Month returns.
  ''' </summary>
  Public Enum Month As Integer
    Jan = 1
    Feb = 2
    Mar = 3
    Apr = 4
    May = 5
    Jun = 6
    Jul = 7
    Aug = 8
    Sep = 9
    Oct = 10
    Nov = 11
    Dec = 12
  End Enum

End Class
