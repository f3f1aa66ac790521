' Opens the check style selection form as a child window of the core's primary window.
Imports RenbeTix.Common

Public Class cCkEdit

    Sub New(ByVal ao_Core As CoreType, ByVal ao_Program As cProgram)

        ' These are shared module fields, so each new instance replaces them for all callers.
        fo_Program = ao_Program
        fo_Core = ao_Core

    End Sub

    Public Sub ShowSelection()
        Dim lo_selectstyle As frmCkEdit_StyleSel

        lo_selectstyle = New frmCkEdit_StyleSel
        lo_selectstyle.MdiParent = fo_Core.fPrimary

        lo_selectstyle.Show()

    End Sub

End Class
