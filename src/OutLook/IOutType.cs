namespace OutLook
{
    /// <summary>
    /// An exercise read from the exercise file (OutTInfo); nothing calls a member through it.
    /// </summary>
    public interface IOutType
    {
    }
}
