/*
 * The name of one dial-up connection entry, as DialUpSession.Connections lists them.
 */
namespace DialUpComponent
{
    public class DialUpConnectionName
    {
        internal DialUpConnectionName(string name)
        {
            Name = name;
        }

        public string Name { get; }
    }
}
