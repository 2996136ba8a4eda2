namespace automlib
{
    /// <summary>
    /// Data handler the e-file client keeps in ModuleEF; its callers only create it.
    /// </summary>
    public class Classdatahandler
    {
    }
}
