' Stand-ins for the program's hidden strings: the obfuscator's string readers (CallerInspector, ClsSecurityManager)
' and its constant holders (q, gi.ef, br, amm, wy, amz, amp, amr and the bare names of SalesJournal.TillEntryPosting.vb and SalesJournal.BankEntries.vb).
' The real values are encrypted or stripped in the given code. Nothing here decodes anything: every member
' returns String.Empty, so the classes compile and their screens open. SQL, column and file names that come
' through them are therefore empty, and the jobs that rest on them cannot run.
Namespace jalroVo
    Public NotInheritable Class CallerInspector
        Public Shared Function us(ByVal id As Integer) As String
            Return String.Empty
        End Function
        Public Shared Function GetString(ByVal id As Integer) As String
            Return String.Empty
        End Function
        Public Shared Function GetText(ByVal id As Integer) As String
            Return String.Empty
        End Function
    End Class

    Public Class ClsSecurityManager
        Public Shared Function RStrings(ByVal key As String) As String
            Return String.Empty
        End Function
        Public Shared Function EngStr1(ByVal key As String) As String
            Return String.Empty
        End Function
        Public Shared Function DEngine(ByVal key As String, ByVal seed As String) As String
            Return String.Empty
        End Function
    End Class

    Public NotInheritable Class q
        Public Const ad = "", ag = "", ah = "", aj = "", bn = "", ev = "", gi = "", gn = "", go = "", gp = "", hu = "", jg = "", ke = "", md = "", mi = "", mj = "", mn = "", mu = "", oh = "", oj = "", ov = "", ow = "", oy = "", pe = "", qg = "", rd = "", re = "", rf = "", rg = "", rh = "", rj = "", rk = "", rl = "", rm = "", ry = "", tg = "", ti = "", tr = "", tw = "", vc = ""
    End Class
    Public NotInheritable Class gi
        Public NotInheritable Class ef
            Public Const cad = "", cae = "", caf = "", cag = ""
        End Class
    End Class
    Public NotInheritable Class br
        Public Const agy = "", ahb = "", ahc = ""
    End Class
    Public NotInheritable Class amm
        Public Const aea = "", das = "", dbc = "", voe = "", voj = "", voo = "", voq = "", vor = "", voz = ""
    End Class
    Public NotInheritable Class wy
        Public Const uk = "", ur = "", us = "", ut = "", uw = "", uz = ""
    End Class
    Public NotInheritable Class amz
        Public Const ama = "", amc = ""
    End Class
    Public NotInheritable Class amp
        Public Const smh = ""
    End Class
    Public NotInheritable Class amr
        Public Const amk = "", amu = ""
    End Class
    Public Module HiddenNames
        Public Const rq = "", ry = "", rh = "", rd = "", rj = "", re = "", bvKD = "", verm = "", vi = ""
    End Module
End Namespace
