DELETE FROM {0} WHERE variation_id = '{1}'
