namespace Evrolor.Zeiterfassung.Data
{
    /// <summary>
    /// Something that settings and groups can be assigned to: an employee or a time profile.
    /// </summary>
    public interface IKontext
    {
        KontextTyp KtxTyp { get; set; }

        ulong KtxId { get; set; }
    }
}
