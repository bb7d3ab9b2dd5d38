namespace Garmebex
{
    /// <summary>
    /// Declared by fenroria's ModuleEF (cualific) and used nowhere, so the class has no members.
    /// </summary>
    public class ClassCualifica
    {
    }
}
