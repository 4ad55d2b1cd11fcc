UPDATE {0} SET u_version = '{3}', description = '{4}', note_id = '{5}', use_status_id = '{6}' WHERE variation_id = '{1}' AND code_id = '{2}'
