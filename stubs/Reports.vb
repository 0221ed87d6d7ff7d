' Stand-ins for the program's 30 Crystal report files (.rpt), which are not in the first commit:
' each is a plain ReportDocument (see CrystalReports.vb), named as the code names it.

Public Class rptArtikli : Inherits CrystalDecisions.CrystalReports.Engine.ReportDocument : End Class
''' <summary>
''' Like every class here, this adds nothing to ReportDocument, so its sort fields, tables and
''' formula hold only what the program sets. A class generated for an .rpt file loads the report's
''' own fields, sorting and formulas from it.
''' </summary>
Public Class rptFaKarticaAnal : Inherits CrystalDecisions.CrystalReports.Engine.ReportDocument : End Class
Public Class rptFirma1 : Inherits CrystalDecisions.CrystalReports.Engine.ReportDocument : End Class
Public Class rptFirma2 : Inherits CrystalDecisions.CrystalReports.Engine.ReportDocument : End Class
Public Class rptKomit1 : Inherits CrystalDecisions.CrystalReports.Engine.ReportDocument : End Class
Public Class rptKomit2 : Inherits CrystalDecisions.CrystalReports.Engine.ReportDocument : End Class
Public Class rptKonto : Inherits CrystalDecisions.CrystalReports.Engine.ReportDocument : End Class
Public Class rptMagKartica : Inherits CrystalDecisions.CrystalReports.Engine.ReportDocument : End Class
Public Class rptMagKarticaRegal : Inherits CrystalDecisions.CrystalReports.Engine.ReportDocument : End Class
Public Class rptMagLagerL : Inherits CrystalDecisions.CrystalReports.Engine.ReportDocument : End Class
Public Class rptMagLagerL2 : Inherits CrystalDecisions.CrystalReports.Engine.ReportDocument : End Class
Public Class rptMagOst : Inherits CrystalDecisions.CrystalReports.Engine.ReportDocument : End Class
Public Class rptMagOstSpec : Inherits CrystalDecisions.CrystalReports.Engine.ReportDocument : End Class
Public Class rptMagOtp : Inherits CrystalDecisions.CrystalReports.Engine.ReportDocument : End Class
Public Class rptMagOtpSpec : Inherits CrystalDecisions.CrystalReports.Engine.ReportDocument : End Class
Public Class rptMagPri : Inherits CrystalDecisions.CrystalReports.Engine.ReportDocument : End Class
Public Class rptMagPrijemniceSpec : Inherits CrystalDecisions.CrystalReports.Engine.ReportDocument : End Class
Public Class rptMagRez : Inherits CrystalDecisions.CrystalReports.Engine.ReportDocument : End Class
Public Class rptMagStanje : Inherits CrystalDecisions.CrystalReports.Engine.ReportDocument : End Class
Public Class rptMagTre : Inherits CrystalDecisions.CrystalReports.Engine.ReportDocument : End Class
Public Class rptRac : Inherits CrystalDecisions.CrystalReports.Engine.ReportDocument : End Class
Public Class rptRobAtest : Inherits CrystalDecisions.CrystalReports.Engine.ReportDocument : End Class
Public Class rptRobKarticaSif : Inherits CrystalDecisions.CrystalReports.Engine.ReportDocument : End Class
Public Class rptRobPopis : Inherits CrystalDecisions.CrystalReports.Engine.ReportDocument : End Class
Public Class rptRobPopisKon : Inherits CrystalDecisions.CrystalReports.Engine.ReportDocument : End Class
Public Class rptRobPopisPraz : Inherits CrystalDecisions.CrystalReports.Engine.ReportDocument : End Class
Public Class rptRobPredRac2 : Inherits CrystalDecisions.CrystalReports.Engine.ReportDocument : End Class
Public Class rptRobPredRacSpec : Inherits CrystalDecisions.CrystalReports.Engine.ReportDocument : End Class
Public Class rptVd : Inherits CrystalDecisions.CrystalReports.Engine.ReportDocument : End Class
Public Class rptVp : Inherits CrystalDecisions.CrystalReports.Engine.ReportDocument : End Class
