' Prints pay dates from the report XML. The element named Page plus the page number, such as
' Page2, holds Column elements, and each one is drawn as a vertical list of its Date texts.
' Without permission, only the no-permission notice is printed.
Imports System.Xml

Public Class cPrPD_PayDates
	Inherits cPrBase

  Public Sub New(ByVal au_PrArgs As PrArgsType)

    mu_PrArgs = au_PrArgs

    Initialize()

  End Sub

  Public Sub Print()

    Dim lr_Y As Single
    Dim lr_Title As Single
    Dim lr_X As Single
    Dim lo_Gr As Graphics
    Dim lo_PageNode As XmlNode
    Dim lo_ColumnNodeList As XmlNodeList
    Dim lo_ColumnNode As XmlNode
    Dim lo_DateNodeList As XmlNodeList
    Dim lo_DateNode As XmlNode

    lo_Gr = mu_PrArgs.Graphics

    lr_Title = PrintTitle("", "", "None")
    lr_Y = lr_Title
    lr_X = dX

    If Not mb_HasPermission Then
      PrintNoPermission(lr_X, lr_Y)
      Return
    End If

    lo_PageNode = mu_PrArgs.RpXML.SelectSingleNode("//Page" & mu_PrArgs.Page)
    lo_ColumnNodeList = lo_PageNode.SelectNodes("Column")

    For Each lo_ColumnNode In lo_ColumnNodeList

      lo_DateNodeList = lo_ColumnNode.SelectNodes("Date")

      For Each lo_DateNode In lo_DateNodeList
        lo_Gr.DrawString(lo_DateNode.InnerText, mo_BodyFont, mo_Brush, lr_X, lr_Y)
        lr_Y += mr_BVert
      Next

      ' Each next column starts seven body line heights further right and goes back up to the
      ' title position.
      lr_X += mr_BVert * 7
      lr_Y = lr_Title

    Next

    lo_Gr = Nothing

  End Sub

End Class
