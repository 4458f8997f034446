namespace Evrolor.Zeiterfassung.Data.Overtime
{
    /// <summary>
    /// Overtime account, stored as its number in kontoTyp: 0 standard, 1 special account, 2 flexitime.
    /// STANDARD and GLEITZEIT are kept in TimeUeberstunden, SONDERKONTO in
    /// TimeUeberstundenSonderkonto. The other names are the same two accounts under the names
    /// that the absence side uses.
    /// </summary>
    public enum UeberstundenkontoTyp
    {
        STANDARD = 0,
        SONDERKONTO = 1,
        GLEITZEIT = 2,
        Ueberstunden = STANDARD,
        Überstundenkonto = STANDARD,
        Kompens = STANDARD,
        AbgegoltenUeberstunden = STANDARD,
        Bußgeldkonto = SONDERKONTO,
        Zusatz = SONDERKONTO,
        DurchFreizeitgeltendgemachteUeberstunden = SONDERKONTO
    }

    /// <summary>
    /// Kind of an overtime withdrawal, stored as its number in TimeUeberstundenEintraege.art
    /// (0 there selects both kinds): time off or payment.
    /// </summary>
    public enum UberstundenEintragArt
    {
        FREIZEITAUSGLEICH = 1,
        ZAHLUNG = 2
    }

    /// <summary>
    /// Status of an overtime withdrawal, stored as its number in TimeUeberstundenEintraege.status.
    /// </summary>
    public enum UeberstundenAntragStatus
    {
        ANTRAG = 0,
        GENEHMIGT = 1
    }

    /// <summary>
    /// Why a transfer could not be saved (UebertragSpeicherbarStatus.Fehler).
    /// </summary>
    public enum UebertragSpeicherbarStatusFehler
    {
    }
}
