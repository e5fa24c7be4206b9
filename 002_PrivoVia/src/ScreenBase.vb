' Contract for an implementer that loads itself, exposes a Panel and raises progress.
Option Explicit On
Public Interface ScreenBase
    Sub LoadForm()
    Event ProgressPct(ByVal argPct As Integer, ByVal argVisible As Boolean)
    Function GetPanel() As Panel
    Property Panel As Panel
End Interface
