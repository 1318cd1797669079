namespace OutLook
{
    /// <summary>
    /// A mail task with the learner's result (OUT1); nothing calls a member through it.
    /// </summary>
    public interface IOUT
    {
    }
}
