/*
 * Profile data for one user, held entirely as strings. Even coin, gold, frozenGold and lastLogin
 * are text, so callers must parse any numbers or times themselves.
 */
namespace WebApi.v3.Model
{
    public class UserInfo
    {
        public string userName { get; set; }
        public string show { get; set; }
        public string coin { get; set; }

        public string gold { get; set; }
        public string role { get; set; }

        public string mail { get; set; }

        public string phone { get; set; }

        public string qq { get; set; }

        public string lastLogin { get; set; }

        public string frozenGold { get; set; }
    }
}
