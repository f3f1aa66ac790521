' Declares the private numbering that frmTechSupport uses to identify each printable tax form
' layout, running from 1 to 56 with no gaps or repeats. Members are grouped by form family, with
' page, copy and reverse-side variants numbered next to each other. Every value is set explicitly,
' so inserting a member does not shift the others.
#Region "Imports"
Option Strict On
Option Explicit On 

Imports VB = Microsoft.VisualBasic
#End Region

''' <summary>
''' Partial class for frmTechSupport
''' </summary>
''' <remarks></remarks>
Partial Public Class frmTechSupport
	Inherits System.Windows.Forms.Form

#Region "Declarations"

#Region "Forms Enumeration"
	Private Enum ppForms
		FormW2_A = 1
		FormW2_B = 2
		FormW2_C = 3
		FormW2_D = 4
		FormW2_1 = 5
		FormW2_2 = 6
		FormW2_B_Reverse = 7
		FormW2_C_Reverse = 8
		FormW2_4Up_Em = 9
		FormW2_4Up_Co = 10

		FormW3 = 11

		Form940_1 = 12
		Form940_1_Voucher = 13
		Form940_2 = 14
		Form940EZ = 15
		Form940EZ_Voucher = 16

		Form941_1 = 17
		Form941_2 = 18
		Form941_Voucher = 19
		Form941_ScheduleB = 20

		Form943 = 21
		Form943_Voucher = 22
		Form943A_1 = 23
		Form943A_2 = 24

		Form945 = 25
		Form945_Voucher = 26
		Form945A_1 = 27
		Form945A_2 = 28

		Form1099MISC_B = 29
		Form1099MISC_C = 30
		Form1099MISC_1 = 31
		Form1099MISC_2 = 32
		Form1099MISC_B_Reverse = 33
		Form1099MISC_C_Reverse = 34

		Form1099DIV_B = 35
		Form1099DIV_C = 36
		Form1099DIV_B_Reverse = 37
		Form1099DIV_C_Reverse = 38

		Form1099INT_B = 39
		Form1099INT_C = 40
		Form1099INT_B_Reverse = 41
		Form1099INT_C_Reverse = 42

		Form1099R_B = 43
		Form1099R_C = 44
		Form1099R_D = 45
		Form1099R_1 = 46
		Form1099R_2 = 47
		Form1099R_B_Reverse = 48
		Form1099R_C_Reverse = 49
		Form1099R_D_Reverse = 50

		ScheduleH_1 = 51
		ScheduleH_2 = 52

		FormWH347 = 53
		FormWH347_Certification = 54
		Form4804 = 55

		''' <summary>
		''' Numbered 56, after every other member, so it sits apart from the W-2 group's values 1 to
		''' 10.
		''' </summary>
		FormW2_D_Reverse = 56

	End Enum
#End Region
#End Region

End Class
