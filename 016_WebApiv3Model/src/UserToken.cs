/*
 * Holds a user name, a timestamp and a Check value, all as strings.
 */
namespace WebApi.v3.Model
{
    public class UserToken
    {
        public string UserName { get; set; }
        public string TimeStamp { get; set; }
        public string Check { get; set; }
    }
}
