namespace automlib
{
    /// <summary>
    /// XML validator created by ClassEfilesuport; its callers only create it.
    /// </summary>
    public class xlmvalidator
    {
    }
}
