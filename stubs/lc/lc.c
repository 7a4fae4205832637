/* Stand-in for the licence library lc.dll that Classes.License binds. There is no licence server
   or key check here: it refuses every name and key. */
int CheckRegistration(const char *value, const char *key)
{
    (void)value;
    (void)key;
    return 0;
}
