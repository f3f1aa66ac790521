''' <summary>
''' Offers a shared Generate taking an XML document and a shared PrintPage; both bodies are empty,
''' so neither draws nor changes anything.
''' </summary>
Public Class clsRpMC_RmPyProcess    ' Payroll Paycheck - Remote Pay Processing

  ' ===============================================================================
  Public Shared Sub Generate(ByVal ao_Doc As System.Xml.XmlDocument)
  End Sub
  ' ===============================================================================

  Public Shared Sub PrintPage(ByVal PArgs As System.Drawing.Printing.PrintPageEventArgs)

  End Sub

End Class
